' Stand-in for the DHTML Edit ActiveX control (AxDHTMLEDLib.AxDHTMLEdit), an HTML editing engine
' that cannot run here. It shows the page's HTML source in a multi-line text box and carries out
' each command the program calls as an edit of that source. Everything is synchronous, so Busy is
' always False. The DOM objects below (Dokument, Koerper, ...) are reached late bound, as the
' program reaches the control's document object. PrintDocument prints the page's text through
' System.Drawing.Printing; the printer is a device, for which a CUPS queue stands in (README).
Imports System.Text.RegularExpressions
Imports DHTMLEDLib

Namespace AxDHTMLEDLib

    Public Class _DHTMLEditEvents_ShowContextMenuEvent
        Public xPos As Integer
        Public yPos As Integer
        Public Sub New(ByVal xPos As Integer, ByVal yPos As Integer)
            Me.xPos = xPos
            Me.yPos = yPos
        End Sub
    End Class

    Public Delegate Sub _DHTMLEditEvents_ShowContextMenuEventHandler(ByVal sender As Object, ByVal e As _DHTMLEditEvents_ShowContextMenuEvent)

    Public Class AxDHTMLEdit
        Inherits UserControl
        Implements System.ComponentModel.ISupportInitialize

        Public Shadows Event onclick As EventHandler
        Public Event ondblclick As EventHandler
        Public Shadows Event onkeydown As EventHandler
        Public Shadows Event onmouseup As EventHandler
        Public Event DisplayChanged As EventHandler
        Public Event DocumentComplete As EventHandler
        Public Event ShowContextMenu As _DHTMLEditEvents_ShowContextMenuEventHandler

        ''' <summary>The text box that shows and edits the page's source.</summary>
        Public WithEvents Quelle As New TextBox
        ''' <summary>
        ''' A plain stored value that nothing in this stub reads; in AxHost, OcxState carries the
        ''' ActiveX control's persisted state.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public Property IsDirty As Boolean
        ''' <summary>
        ''' ShowBorders and ShowDetails are only stored here and change nothing in the text box,
        ''' while the real control uses them to draw borders for tables without one and glyphs for
        ''' tags that do not display.
        ''' </summary>
        Public Property ShowBorders As Boolean
        Public Property ShowDetails As Boolean
        Public ReadOnly Property DOM As Dokument
        Private Intern As Boolean
        Private AlterText As String = ""
        Private ReadOnly Zurueck As New Stack(Of String)
        Private ReadOnly Vor As New Stack(Of String)

        Public Sub New()
            DOM = New Dokument(Me)
            Quelle.Multiline = True
            Quelle.ScrollBars = ScrollBars.Both
            Quelle.WordWrap = False
            Quelle.HideSelection = False
            Quelle.Dock = DockStyle.Fill
            ' Kein eigenes Menü des Textfensters: die rechte Maustaste gehört ShowContextMenu.
            Quelle.ContextMenu = New ContextMenu
            Controls.Add(Quelle)
        End Sub

        Public ReadOnly Property Busy As Boolean
            Get
                Return False
            End Get
        End Property

        Public Property DocumentHTML As String
            Get
                Return Quelle.Text
            End Get
            Set(ByVal value As String)
                Intern = True
                Quelle.Text = value
                AlterText = value
                Intern = False
                Zurueck.Clear()
                Vor.Clear()
                IsDirty = False
                RaiseEvent DocumentComplete(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>True = read-only (browse mode), False = editing.</summary>
        Public Property BrowseMode As Boolean
            Get
                Return Quelle.ReadOnly
            End Get
            Set(ByVal value As Boolean)
                Quelle.ReadOnly = value
            End Set
        End Property

        Public Sub NewDocument()
            DocumentHTML = "<html>" & vbCrLf & "<head>" & vbCrLf & "<title></title>" & vbCrLf & "</head>" & vbCrLf & "<body>" & vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf
        End Sub

        ''' <summary>With promptUser True an open dialog asks for the file; cancelling raises an error.</summary>
        Public Sub LoadDocument(ByVal pathIn As Object, Optional ByVal promptUser As Object = False)
            Dim Pfad As String = CStr(pathIn)
            If CBool(promptUser) Then
                Using d As New OpenFileDialog
                    d.Filter = "HTML-Dateien (*.htm;*.html)|*.htm;*.html|Alle Dateien (*.*)|*.*"
                    If d.ShowDialog() <> DialogResult.OK Then Throw New OperationCanceledException("Das Laden wurde abgebrochen.")
                    Pfad = d.FileName
                End Using
            End If
            DocumentHTML = IO.File.ReadAllText(Pfad)
        End Sub

        ''' <summary>
        ''' Prints the page's text, line by line and page by page, on the printer chosen in a print
        ''' dialog (withUI True; Cancel prints nothing) or on the default one, under the page's title
        ''' at the top of each page. The print job is named after the title too (Mono 6.8 loses the
        ''' name on the way to CUPS). The printer is a device: here a CUPS queue stands in (README).
        ''' </summary>
        Public Sub PrintDocument(Optional ByVal withUI As Object = Nothing)
            Using Druck As New Drawing.Printing.PrintDocument With {.DocumentName = DOM.title}
                If CBool(withUI) Then
                    Using d As New PrintDialog With {.Document = Druck}
                        If d.ShowDialog() <> DialogResult.OK Then Exit Sub
                    End Using
                End If
                Dim Zeilen = DOM.body.createTextRange().text.Split({vbCrLf, vbLf}, StringSplitOptions.None)
                Dim i = 0
                AddHandler Druck.PrintPage, Sub(sender As Object, e As Drawing.Printing.PrintPageEventArgs)
                                                Using Schrift As New Font(FontFamily.GenericSansSerif, 10)
                                                    ' Der Titel steht oben auf jeder Seite, wie im Kopf des Ausdrucks des Steuerelements.
                                                    e.Graphics.DrawString(Druck.DocumentName, Schrift, Brushes.Black, e.MarginBounds.Left, e.MarginBounds.Top)
                                                    Dim Zeile = Schrift.GetHeight(e.Graphics)
                                                    Dim y As Single = e.MarginBounds.Top + 2 * Zeile
                                                    Do While i < Zeilen.Length AndAlso y + Zeile <= e.MarginBounds.Bottom
                                                        e.Graphics.DrawString(Zeilen(i), Schrift, Brushes.Black, e.MarginBounds.Left, y)
                                                        y += Zeile
                                                        i += 1
                                                    Loop
                                                End Using
                                                e.HasMorePages = i < Zeilen.Length
                                            End Sub
                Druck.Print()
            End Using
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

#Region "Quelltext und Auswahl"
        Friend ReadOnly Property SelStart As Integer
            Get
                Return Quelle.SelectionStart
            End Get
        End Property

        Friend ReadOnly Property SelEnde As Integer
            Get
                Return Quelle.SelectionStart + Quelle.SelectedText.Length
            End Get
        End Property

        ''' <summary>Where the selection begins or ends inside a tag, it is taken to that tag's edge.</summary>
        Friend Sub TagKanten()
            Dim s = SelStart, en = SelEnde
            For Each m As Match In Regex.Matches(Quelle.Text, "<[^>]*>")
                If m.Index < s And s < m.Index + m.Length Then s = m.Index + m.Length
                If m.Index < en And en < m.Index + m.Length Then en = m.Index
            Next
            If s <> SelStart Or en <> SelEnde Then Markiere(s, Math.Max(s, en))
        End Sub

        Friend Sub Markiere(ByVal Start As Integer, ByVal Ende As Integer)
            Quelle.SelectionStart = Start
            Quelle.SelectionLength = Math.Max(0, Ende - Start)
        End Sub

        ''' <summary>Replaces source from Start to Ende, selects the new part and notes the change.</summary>
        Friend Sub Ersetze(ByVal Start As Integer, ByVal Ende As Integer, ByVal Neu As String, Optional ByVal Markieren As Boolean = True)
            Dim t = Quelle.Text
            Zurueck.Push(t)
            Vor.Clear()
            Intern = True
            Quelle.Text = t.Substring(0, Start) & Neu & t.Substring(Ende)
            AlterText = Quelle.Text
            Intern = False
            If Markieren Then Markiere(Start, Start + Neu.Length) Else Markiere(Start + Neu.Length, Start + Neu.Length)
            IsDirty = True
            RaiseEvent DisplayChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub Quelle_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Quelle.TextChanged
            If Intern Then Exit Sub
            Zurueck.Push(AlterText)
            Vor.Clear()
            AlterText = Quelle.Text
            IsDirty = True
            RaiseEvent DisplayChanged(Me, EventArgs.Empty)
        End Sub

        ''' <summary>The elements of the page with their positions in the source.</summary>
        Friend Function Elemente() As List(Of Element)
            Dim Liste As New List(Of Element)
            Dim Offen As New List(Of Element)
            Dim t = Quelle.Text
            For Each m As Match In Regex.Matches(t, "<(/?)([a-zA-Z][a-zA-Z0-9]*)[^>]*>")
                Dim Name = m.Groups(2).Value.ToUpperInvariant()
                If m.Groups(1).Value = "/" Then
                    For k = Offen.Count - 1 To 0 Step -1
                        If Offen(k).tagName = Name Then
                            Offen(k).InnenEnde = m.Index
                            Offen(k).Ende = m.Index + m.Length
                            Offen.RemoveRange(k, Offen.Count - k)
                            Exit For
                        End If
                    Next
                Else
                    Dim el As New Element(Me, Name, m.Index, m.Index + m.Length)
                    Liste.Add(el)
                    If Array.IndexOf({"IMG", "BR", "HR", "META", "BASEFONT", "INPUT", "LINK", "COL", "AREA", "PARAM"}, Name) < 0 And Not m.Value.EndsWith("/>") Then
                        el.Ende = -1
                        Offen.Add(el)
                    End If
                End If
            Next
            For Each el In Offen
                el.InnenEnde = t.Length
                el.Ende = t.Length
            Next
            Return Liste
        End Function

        ''' <summary>The innermost element around Start..Ende with one of the names (any name when empty).</summary>
        Friend Function Umgebend(ByVal Start As Integer, ByVal Ende As Integer, ByVal ParamArray Namen() As String) As Element
            Dim Treffer As Element = Nothing
            For Each el In Elemente()
                Dim Drin = If(Start = Ende, el.Start < Start AndAlso Start < el.Ende, el.Start <= Start AndAlso Ende <= el.Ende)
                If Drin AndAlso (Namen.Length = 0 OrElse Array.IndexOf(Namen, el.tagName) >= 0) Then
                    If Treffer Is Nothing OrElse el.Start > Treffer.Start OrElse (el.Start = Treffer.Start And el.Ende < Treffer.Ende) Then Treffer = el
                End If
            Next
            Return Treffer
        End Function

        ''' <summary>"Control" when the selection is exactly one img tag, else "Text" or "None".</summary>
        Friend Function AuswahlTyp() As String
            If Quelle.SelectedText.Length = 0 Then Return "None"
            If Regex.IsMatch(Quelle.SelectedText.Trim(), "^<img\b[^>]*>$", RegexOptions.IgnoreCase) Then Return "Control"
            Return "Text"
        End Function
#End Region

#Region "Befehle"
        Public Function QueryStatus(ByVal cmdID As DHTMLEDITCMDID) As DHTMLEDITCMDF
            If BrowseMode Then Return DHTMLEDITCMDF.DECMDF_DISABLED
            Dim s = SelStart, en = SelEnde
            Select Case cmdID
                Case DHTMLEDITCMDID.DECMD_BOLD : Return Gesetzt(Umgebend(s, en, "B", "STRONG"))
                Case DHTMLEDITCMDID.DECMD_ITALIC : Return Gesetzt(Umgebend(s, en, "I", "EM"))
                Case DHTMLEDITCMDID.DECMD_UNDERLINE : Return Gesetzt(Umgebend(s, en, "U"))
                Case DHTMLEDITCMDID.DECMD_ORDERLIST : Return Gesetzt(Umgebend(s, en, "OL"))
                Case DHTMLEDITCMDID.DECMD_UNORDERLIST : Return Gesetzt(Umgebend(s, en, "UL"))
                Case DHTMLEDITCMDID.DECMD_JUSTIFYLEFT : Return Gesetzt(Ausrichtung(s, en, "left"))
                Case DHTMLEDITCMDID.DECMD_JUSTIFYCENTER : Return Gesetzt(Ausrichtung(s, en, "center"))
                Case DHTMLEDITCMDID.DECMD_JUSTIFYRIGHT : Return Gesetzt(Ausrichtung(s, en, "right"))
                Case DHTMLEDITCMDID.DECMD_INSERTROW, DHTMLEDITCMDID.DECMD_INSERTCOL, DHTMLEDITCMDID.DECMD_INSERTCELL,
                     DHTMLEDITCMDID.DECMD_DELETEROWS, DHTMLEDITCMDID.DECMD_DELETECOLS, DHTMLEDITCMDID.DECMD_DELETECELLS,
                     DHTMLEDITCMDID.DECMD_MERGECELLS, DHTMLEDITCMDID.DECMD_SPLITCELL
                    Return Frei(Umgebend(s, en, "TABLE") IsNot Nothing)
                Case DHTMLEDITCMDID.DECMD_UNLINK
                    Return Frei(Umgebend(s, en, "A") IsNot Nothing OrElse Quelle.SelectedText.ToLower().Contains("<a "))
                Case DHTMLEDITCMDID.DECMD_CUT, DHTMLEDITCMDID.DECMD_COPY
                    Return Frei(Quelle.SelectedText.Length > 0)
                Case Else
                    Return DHTMLEDITCMDF.DECMDF_ENABLED
            End Select
        End Function

        Private Function Gesetzt(ByVal el As Element) As DHTMLEDITCMDF
            Return If(el Is Nothing, DHTMLEDITCMDF.DECMDF_ENABLED, DHTMLEDITCMDF.DECMDF_LATCHED)
        End Function

        Private Function Frei(ByVal b As Boolean) As DHTMLEDITCMDF
            Return If(b, DHTMLEDITCMDF.DECMDF_ENABLED, DHTMLEDITCMDF.DECMDF_DISABLED)
        End Function

        Private Function Ausrichtung(ByVal s As Integer, ByVal en As Integer, ByVal Wert As String) As Element
            Dim el = Umgebend(s, en, "P", "DIV")
            If el IsNot Nothing AndAlso Attribut(el.StartTag, "align").ToLower() = Wert Then Return el
            Return Nothing
        End Function

        Friend Shared Function Attribut(ByVal Tag As String, ByVal Name As String) As String
            Dim m = Regex.Match(Tag, "\b" & Name & "\s*=\s*(""([^""]*)""|'([^']*)'|([^\s>]+))", RegexOptions.IgnoreCase)
            If Not m.Success Then Return ""
            Return m.Groups(2).Value & m.Groups(3).Value & m.Groups(4).Value
        End Function

        Public Function ExecCommand(ByVal cmdID As DHTMLEDITCMDID, Optional ByVal cmdexecopt As OLECMDEXECOPT = OLECMDEXECOPT.OLECMDEXECOPT_DODEFAULT, Optional ByVal pInVar As Object = Nothing) As Object
            If cmdID <> DHTMLEDITCMDID.DECMD_GETFONTNAME And cmdID <> DHTMLEDITCMDID.DECMD_GETFONTSIZE Then TagKanten()
            Dim s = SelStart, en = SelEnde
            Dim Auswahl = Quelle.SelectedText
            Select Case cmdID
                Case DHTMLEDITCMDID.DECMD_BOLD : Umschliesse("<b>", "</b>")
                Case DHTMLEDITCMDID.DECMD_ITALIC : Umschliesse("<i>", "</i>")
                Case DHTMLEDITCMDID.DECMD_UNDERLINE : Umschliesse("<u>", "</u>")
                Case DHTMLEDITCMDID.DECMD_SETFORECOLOR : Umschliesse("<font color=""" & CStr(pInVar) & """>", "</font>")
                Case DHTMLEDITCMDID.DECMD_SETBACKCOLOR : Umschliesse("<span style=""background-color: " & CStr(pInVar) & """>", "</span>")
                Case DHTMLEDITCMDID.DECMD_SETFONTNAME : Umschliesse("<font face=""" & CStr(pInVar) & """>", "</font>")
                Case DHTMLEDITCMDID.DECMD_SETFONTSIZE : Umschliesse("<font size=""" & CStr(pInVar) & """>", "</font>")
                Case DHTMLEDITCMDID.DECMD_JUSTIFYLEFT : Umschliesse("<p align=""left"">", "</p>")
                Case DHTMLEDITCMDID.DECMD_JUSTIFYCENTER : Umschliesse("<p align=""center"">", "</p>")
                Case DHTMLEDITCMDID.DECMD_JUSTIFYRIGHT : Umschliesse("<p align=""right"">", "</p>")
                Case DHTMLEDITCMDID.DECMD_INDENT : Umschliesse("<blockquote>", "</blockquote>")
                Case DHTMLEDITCMDID.DECMD_OUTDENT
                    Dim el = Umgebend(s, en, "BLOCKQUOTE")
                    If el IsNot Nothing Then Ersetze(el.Start, el.Ende, el.Innen)
                Case DHTMLEDITCMDID.DECMD_ORDERLIST, DHTMLEDITCMDID.DECMD_UNORDERLIST
                    Dim Tag = If(cmdID = DHTMLEDITCMDID.DECMD_ORDERLIST, "ol", "ul")
                    Dim Zeilen = Auswahl.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    Dim Liste = "<" & Tag & ">" & vbCrLf
                    For Each z In Zeilen
                        Liste &= "<li>" & z.Trim() & "</li>" & vbCrLf
                    Next
                    Ersetze(s, en, Liste & "</" & Tag & ">")
                Case DHTMLEDITCMDID.DECMD_REMOVEFORMAT
                    Ersetze(s, en, Regex.Replace(Auswahl, "</?(b|i|u|font|span|strong|em|sub|sup|s|strike|big|small)\b[^>]*>", "", RegexOptions.IgnoreCase))
                Case DHTMLEDITCMDID.DECMD_HYPERLINK : Umschliesse("<a href=""" & CStr(pInVar) & """>", "</a>")
                Case DHTMLEDITCMDID.DECMD_UNLINK
                    Dim el = Umgebend(s, en, "A")
                    If el IsNot Nothing Then
                        Ersetze(el.Start, el.Ende, el.Innen)
                    Else
                        Ersetze(s, en, Regex.Replace(Auswahl, "</?a\b[^>]*>", "", RegexOptions.IgnoreCase))
                    End If
                Case DHTMLEDITCMDID.DECMD_CUT
                    If Auswahl.Length > 0 Then
                        Kopiere(Auswahl)
                        Ersetze(s, en, "", False)
                    End If
                Case DHTMLEDITCMDID.DECMD_COPY
                    If Auswahl.Length > 0 Then Kopiere(Auswahl)
                Case DHTMLEDITCMDID.DECMD_PASTE
                    Dim Text = If(pInVar Is Nothing, Clipboard.GetText(), CStr(pInVar))
                    Ersetze(s, en, Text, False)
                Case DHTMLEDITCMDID.DECMD_SELECTALL : Quelle.SelectAll()
                Case DHTMLEDITCMDID.DECMD_UNDO : Wechsle(Zurueck, Vor)
                Case DHTMLEDITCMDID.DECMD_REDO : Wechsle(Vor, Zurueck)
                Case DHTMLEDITCMDID.DECMD_INSERTTABLE
                    Dim p As DEInsertTableParam = pInVar
                    Dim Tabelle = "<table " & p.TableAttrs & ">" & vbCrLf
                    If Len(p.Caption) > 0 Then Tabelle &= "<caption>" & p.Caption & "</caption>" & vbCrLf
                    For r = 1 To p.NumRows
                        Tabelle &= "<tr>"
                        For c = 1 To p.NumCols
                            Tabelle &= "<td" & If(Len(p.CellAttrs) > 0, " " & p.CellAttrs, "") & ">&nbsp;</td>"
                        Next
                        Tabelle &= "</tr>" & vbCrLf
                    Next
                    Ersetze(s, en, Tabelle & "</table>", False)
                Case DHTMLEDITCMDID.DECMD_INSERTROW, DHTMLEDITCMDID.DECMD_DELETEROWS, DHTMLEDITCMDID.DECMD_INSERTCOL,
                     DHTMLEDITCMDID.DECMD_DELETECOLS, DHTMLEDITCMDID.DECMD_INSERTCELL, DHTMLEDITCMDID.DECMD_DELETECELLS,
                     DHTMLEDITCMDID.DECMD_MERGECELLS, DHTMLEDITCMDID.DECMD_SPLITCELL
                    Tabellenbefehl(cmdID, s, en)
                Case DHTMLEDITCMDID.DECMD_IMAGE
                    Dim Bild = CStr(pInVar)
                    If cmdexecopt <> OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER Then
                        Using d As New OpenFileDialog
                            d.Filter = "Bilder (*.gif;*.jpg;*.jpeg;*.png;*.bmp)|*.gif;*.jpg;*.jpeg;*.png;*.bmp|Alle Dateien (*.*)|*.*"
                            If d.ShowDialog() <> DialogResult.OK Then Return Nothing
                            Bild = d.FileName.Replace("/", "\")
                        End Using
                    End If
                    Ersetze(s, en, "<img src=""" & Bild & """>")
                Case DHTMLEDITCMDID.DECMD_FONT
                    Using d As New FontDialog
                        If d.ShowDialog() = DialogResult.OK Then
                            Umschliesse("<font face=""" & d.Font.Name & """ size=""" & HtmlGroesse(d.Font.SizeInPoints) & """>", "</font>")
                        End If
                    End Using
                Case DHTMLEDITCMDID.DECMD_FINDTEXT
                    Dim Text = Suchen.Frage()
                    If Len(Text) > 0 Then
                        Dim r As New TextBereich(Me, en, Quelle.TextLength)
                        If r.findText(Text) Then r.select() Else MsgBox("Der Suchvorgang ist abgeschlossen.", MsgBoxStyle.Information, "Hinweis")
                    End If
                Case DHTMLEDITCMDID.DECMD_GETFONTNAME
                    Return Schrift(s, en, "face")
                Case DHTMLEDITCMDID.DECMD_GETFONTSIZE
                    Return CInt(Val(Schrift(s, en, "size")))
            End Select
            Return Nothing
        End Function

        ''' <summary>
        ''' Puts text on the system clipboard. Under Unix xclip holds it: once Mono's own clipboard
        ''' has held text, it no longer reads what other programs copy.
        ''' </summary>
        Private Shared Sub Kopiere(ByVal Text As String)
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Try
                    Using p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("xclip", "-selection clipboard -i") With {.UseShellExecute = False, .RedirectStandardInput = True})
                        Dim Daten = System.Text.Encoding.UTF8.GetBytes(Text)
                        p.StandardInput.BaseStream.Write(Daten, 0, Daten.Length)
                        p.StandardInput.Close()
                        p.WaitForExit()
                    End Using
                    Exit Sub
                Catch ex As ComponentModel.Win32Exception
                End Try
            End If
            Clipboard.SetText(Text)
        End Sub

        ''' <summary>Wraps the selection in tags; without a selection the page stays as it is.</summary>
        Private Sub Umschliesse(ByVal Anfang As String, ByVal Schluss As String)
            If Quelle.SelectedText.Length > 0 Then Ersetze(SelStart, SelEnde, Anfang & Quelle.SelectedText & Schluss)
        End Sub

        Private Sub Wechsle(ByVal Von As Stack(Of String), ByVal Nach As Stack(Of String))
            If Von.Count = 0 Then Exit Sub
            Nach.Push(Quelle.Text)
            Intern = True
            Quelle.Text = Von.Pop()
            AlterText = Quelle.Text
            Intern = False
            IsDirty = True
            RaiseEvent DisplayChanged(Me, EventArgs.Empty)
        End Sub

        Private Shared Function HtmlGroesse(ByVal Punkte As Single) As Integer
            Dim Grenzen() As Single = {9, 11, 13, 16, 21, 30}
            For i = 0 To Grenzen.Length - 1
                If Punkte < Grenzen(i) Then Return i + 1
            Next
            Return 7
        End Function

        ''' <summary>Face or size of the font tag around the caret, else of the basefont.</summary>
        Private Function Schrift(ByVal s As Integer, ByVal en As Integer, ByVal Name As String) As String
            Dim Wert As String = ""
            Dim Alle = Elemente()
            For Each el In Alle
                If el.tagName = "FONT" AndAlso el.Start <= s AndAlso en <= el.Ende AndAlso Attribut(el.StartTag, Name) <> "" Then Wert = Attribut(el.StartTag, Name)
            Next
            If Wert = "" Then
                Dim b = Alle.FirstOrDefault(Function(x) x.tagName = "BASEFONT")
                If b IsNot Nothing Then Wert = Attribut(b.StartTag, Name)
            End If
            Return Wert
        End Function

        Private Sub Tabellenbefehl(ByVal cmdID As DHTMLEDITCMDID, ByVal s As Integer, ByVal en As Integer)
            Dim Zelle = Umgebend(s, en, "TD", "TH")
            Dim Zeile = Umgebend(s, en, "TR")
            Dim Tabelle = Umgebend(s, en, "TABLE")
            If Zeile Is Nothing Or Zelle Is Nothing Then Exit Sub
            Dim Alle = Elemente()
            Dim Zeilen = Alle.Where(Function(x) x.tagName = "TR" AndAlso x.Start > Tabelle.Start AndAlso x.Ende <= Tabelle.Ende AndAlso Umgebend(x.Start + 1, x.Start + 1, "TABLE").Start = Tabelle.Start).ToList()
            Dim Zellen = Function(z As Element) Alle.Where(Function(x) (x.tagName = "TD" Or x.tagName = "TH") AndAlso x.Start > z.Start AndAlso x.Ende <= z.Ende).ToList()
            Dim Spalte = Zellen(Zeile).FindIndex(Function(x) x.Start = Zelle.Start)
            Dim Leer = "<td>&nbsp;</td>"
            Dim t = Quelle.Text
            Select Case cmdID
                Case DHTMLEDITCMDID.DECMD_INSERTROW
                    Ersetze(Zeile.Ende, Zeile.Ende, vbCrLf & "<tr>" & String.Concat(Enumerable.Repeat(Leer, Zellen(Zeile).Count)) & "</tr>")
                Case DHTMLEDITCMDID.DECMD_DELETEROWS
                    Ersetze(Zeile.Start, Zeile.Ende, "", False)
                Case DHTMLEDITCMDID.DECMD_INSERTCELL
                    Ersetze(Zelle.Ende, Zelle.Ende, Leer)
                Case DHTMLEDITCMDID.DECMD_DELETECELLS
                    Ersetze(Zelle.Start, Zelle.Ende, "", False)
                Case DHTMLEDITCMDID.DECMD_INSERTCOL, DHTMLEDITCMDID.DECMD_DELETECOLS
                    ' Von hinten nach vorn, damit die Positionen der früheren Zeilen gültig bleiben.
                    For i = Zeilen.Count - 1 To 0 Step -1
                        Dim zz = Zellen(Zeilen(i))
                        If Spalte < zz.Count Then
                            If cmdID = DHTMLEDITCMDID.DECMD_INSERTCOL Then
                                t = t.Insert(zz(Spalte).Ende, Leer)
                            Else
                                t = t.Remove(zz(Spalte).Start, zz(Spalte).Ende - zz(Spalte).Start)
                            End If
                        End If
                    Next
                    Ersetze(0, Quelle.TextLength, t, False)
                    Markiere(Math.Min(s, t.Length), Math.Min(s, t.Length))
                Case DHTMLEDITCMDID.DECMD_MERGECELLS
                    Dim zz = Zellen(Zeile)
                    If Spalte + 1 < zz.Count Then
                        Dim n = zz(Spalte + 1)
                        Dim Breite = Math.Max(1, CInt(Val(Attribut(Zelle.StartTag, "colspan")))) + Math.Max(1, CInt(Val(Attribut(n.StartTag, "colspan"))))
                        Ersetze(Zelle.Start, n.Ende, "<td colspan=""" & Breite & """>" & Zelle.Innen & n.Innen & "</td>", False)
                    End If
                Case DHTMLEDITCMDID.DECMD_SPLITCELL
                    Dim Breite = CInt(Val(Attribut(Zelle.StartTag, "colspan")))
                    Dim Start = If(Breite > 2, "<td colspan=""" & (Breite - 1) & """>", "<td>")
                    Ersetze(Zelle.Start, Zelle.Ende, Start & Zelle.Innen & "</td>" & Leer, False)
            End Select
        End Sub
#End Region

#Region "Ereignisse des Textfensters"
        Private Sub Quelle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Quelle.Click
            DOM.parentWindow.event.Neu(Me)
            RaiseEvent onclick(Me, e)
        End Sub

        Private Sub Quelle_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles Quelle.DoubleClick
            DOM.parentWindow.event.Neu(Me)
            RaiseEvent ondblclick(Me, e)
        End Sub

        Private Sub Quelle_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Quelle.KeyDown
            Dim ev = DOM.parentWindow.event
            ev.Neu(Me)
            ev.keyCode = e.KeyCode
            ev.ctrlKey = e.Control
            RaiseEvent onkeydown(Me, e)
        End Sub

        Private Sub Quelle_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Quelle.KeyUp
            RaiseEvent DisplayChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub Quelle_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Quelle.MouseUp
            Dim ev = DOM.parentWindow.event
            ev.Neu(Me)
            ev.y = e.Y
            If e.Button = MouseButtons.Right Then
                RaiseEvent ShowContextMenu(Me, New _DHTMLEditEvents_ShowContextMenuEvent(e.X, e.Y))
            Else
                RaiseEvent onmouseup(Me, e)
                RaiseEvent DisplayChanged(Me, EventArgs.Empty)
            End If
        End Sub
#End Region

    End Class

    ''' <summary>The small dialog of DECMD_FINDTEXT.</summary>
    Friend Class Suchen
        Inherits Form
        Private ReadOnly Eingabe As New TextBox With {.Left = 10, .Top = 12, .Width = 220}

        Private Sub New()
            Text = "Suchen"
            FormBorderStyle = FormBorderStyle.FixedDialog
            ClientSize = New Size(330, 44)
            Dim Ok As New Button With {.Text = "Weitersuchen", .Left = 240, .Top = 10, .Width = 80, .DialogResult = DialogResult.OK}
            Controls.AddRange({Eingabe, Ok})
            AcceptButton = Ok
        End Sub

        Friend Shared Function Frage() As String
            Using f As New Suchen
                If f.ShowDialog() = DialogResult.OK Then Return f.Eingabe.Text
            End Using
            Return ""
        End Function
    End Class

#Region "DOM"
    ''' <summary>The control's document: title, body, selection and window.</summary>
    Public Class Dokument
        Private ReadOnly Ed As AxDHTMLEdit
        Public ReadOnly Property body As Koerper
        Public ReadOnly Property selection As Auswahl
        Public ReadOnly Property parentWindow As New Fenster

        Friend Sub New(ByVal e As AxDHTMLEdit)
            Ed = e
            body = New Koerper(e)
            selection = New Auswahl(e)
        End Sub

        Public Property title As String
            Get
                Dim m = Regex.Match(Ed.DocumentHTML, "<title>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                Return If(m.Success, m.Groups(1).Value, "")
            End Get
            Set(ByVal value As String)
                ' Caret and selection stay where they were in the text.
                Dim t = Ed.DocumentHTML
                Dim s = Ed.SelStart, en = Ed.SelEnde
                Dim m = Regex.Match(t, "<title>(.*?)</title>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                If m.Success Then
                    Ed.Ersetze(m.Groups(1).Index, m.Groups(1).Index + m.Groups(1).Length, value, False)
                Else
                    m = Regex.Match(t, "<head[^>]*>", RegexOptions.IgnoreCase)
                    If m.Success Then Ed.Ersetze(m.Index + m.Length, m.Index + m.Length, "<title>" & value & "</title>", False)
                End If
                Dim d = Ed.DocumentHTML.Length - t.Length
                If m.Success Then Ed.Markiere(If(s > m.Index, s + d, s), If(en > m.Index, en + d, en))
            End Set
        End Property
    End Class

    Public Class Koerper
        Private ReadOnly Ed As AxDHTMLEdit
        Friend Sub New(ByVal e As AxDHTMLEdit)
            Ed = e
        End Sub

        Private Function Tag() As Match
            Return Regex.Match(Ed.DocumentHTML, "<body\b[^>]*>", RegexOptions.IgnoreCase)
        End Function

        ''' <summary>Start and end of the body's content in the source.</summary>
        Friend Function Bereich() As Integer()
            Dim t = Ed.DocumentHTML
            Dim m = Tag()
            Dim s = If(m.Success, m.Index + m.Length, 0)
            Dim en = t.IndexOf("</body", s, StringComparison.OrdinalIgnoreCase)
            Return {s, If(en < 0, t.Length, en)}
        End Function

        ''' <summary>
        ''' Read-only here, whereas in the DHTML DOM a body's innerHTML can also be set.
        ''' </summary>
        Public ReadOnly Property innerHTML As String
            Get
                Dim b = Bereich()
                Return Ed.DocumentHTML.Substring(b(0), b(1) - b(0))
            End Get
        End Property

        Public Function createTextRange() As TextBereich
            Dim b = Bereich()
            Return New TextBereich(Ed, b(0), b(1))
        End Function

        ''' <summary>The body tag's background attribute, written as its first attribute.</summary>
        Public Property background As String
            Get
                Dim m = Tag()
                Return If(m.Success, AxDHTMLEdit.Attribut(m.Value, "background"), "")
            End Get
            Set(ByVal value As String)
                Dim m = Tag()
                If Not m.Success Then Exit Property
                Dim Rest = Regex.Replace(m.Value.Substring(5), "\s*\bbackground\s*=\s*(""[^""]*""|'[^']*'|[^\s>]+)", "", RegexOptions.IgnoreCase)
                Ed.Ersetze(m.Index, m.Index + m.Length, "<body background=""" & value & """" & Rest, False)
            End Set
        End Property
    End Class

    Public Class Auswahl
        Private ReadOnly Ed As AxDHTMLEdit
        Friend Sub New(ByVal e As AxDHTMLEdit)
            Ed = e
        End Sub

        Public ReadOnly Property type As String
            Get
                Return Ed.AuswahlTyp()
            End Get
        End Property

        ''' <summary>A selection of all of an inline element's content takes in the element's tags.</summary>
        Public Function createRange() As TextBereich
            Ed.TagKanten()
            Dim s = Ed.SelStart, en = Ed.SelEnde
            Dim el = Ed.Umgebend(s, en, "A", "B", "I", "U", "FONT", "SPAN", "STRONG", "EM")
            Do While en > s AndAlso el IsNot Nothing AndAlso el.InnenStart = s AndAlso el.InnenEnde = en
                s = el.Start
                en = el.Ende
                el = Ed.Umgebend(s, en, "A", "B", "I", "U", "FONT", "SPAN", "STRONG", "EM")
            Loop
            Return New TextBereich(Ed, s, en)
        End Function
    End Class

    Public Class Fenster
        Public ReadOnly Property [event] As New Ereignis
    End Class

    ''' <summary>The last event: the element at the caret, the key and the mouse position.</summary>
    Public Class Ereignis
        Public Property srcElement As Element
        Public Property keyCode As Integer
        Public Property ctrlKey As Boolean
        Public Property y As Integer
        ''' <summary>
        ''' The handlers below raise their events without reading returnValue afterwards, so setting
        ''' it to False cancels nothing, whereas in the DHTML event object False cancels the event's
        ''' default action.
        ''' </summary>
        Public Property returnValue As Object = True

        Friend Sub Neu(ByVal Ed As AxDHTMLEdit)
            srcElement = If(Ed.Umgebend(Ed.SelStart, Ed.SelStart), New Element(Ed, "BODY", 0, 0))
            returnValue = True
        End Sub
    End Class

    Public Class Element
        Private ReadOnly Ed As AxDHTMLEdit
        Public ReadOnly Property tagName As String
        Friend Start As Integer
        Friend InnenStart As Integer
        Friend InnenEnde As Integer
        Friend Ende As Integer

        Friend Sub New(ByVal e As AxDHTMLEdit, ByVal Name As String, ByVal Start As Integer, ByVal InnenStart As Integer)
            Ed = e
            tagName = Name
            Me.Start = Start
            Me.InnenStart = InnenStart
            InnenEnde = InnenStart
            Ende = InnenStart
        End Sub

        Public ReadOnly Property outerHTML As String
            Get
                Return Ed.DocumentHTML.Substring(Start, Ende - Start)
            End Get
        End Property

        Friend ReadOnly Property StartTag As String
            Get
                Return Ed.DocumentHTML.Substring(Start, InnenStart - Start)
            End Get
        End Property

        Friend ReadOnly Property Innen As String
            Get
                Return Ed.DocumentHTML.Substring(InnenStart, Math.Max(0, InnenEnde - InnenStart))
            End Get
        End Property
    End Class

    ''' <summary>A range of the source, as the document's TextRange.</summary>
    Public Class TextBereich
        Private ReadOnly Ed As AxDHTMLEdit
        Private Start As Integer
        Private Ende As Integer

        Friend Sub New(ByVal e As AxDHTMLEdit, ByVal s As Integer, ByVal en As Integer)
            Ed = e
            Start = s
            Ende = en
        End Sub

        Public ReadOnly Property htmlText As String
            Get
                Return Ed.DocumentHTML.Substring(Start, Ende - Start)
            End Get
        End Property

        ''' <summary>The range without tags, entities decoded.</summary>
        Public ReadOnly Property text As String
            Get
                Return System.Net.WebUtility.HtmlDecode(Regex.Replace(htmlText, "<[^>]*>", ""))
            End Get
        End Property

        Public Sub pasteHTML(ByVal html As String)
            Ed.Ersetze(Start, Ende, html, False)
            Start += html.Length
            Ende = Start
        End Sub

        ''' <summary>The positions of the characters outside of tags from Von to the body's end.</summary>
        Private Function Sichtbar(ByVal Von As Integer) As List(Of Integer)
            Dim t = Ed.DocumentHTML
            Dim Bis = Ed.DOM.body.Bereich()(1)
            Dim Liste As New List(Of Integer)
            Dim InTag = t.LastIndexOf("<"c, Math.Max(0, Von - 1)) > t.LastIndexOf(">"c, Math.Max(0, Von - 1)) And Von > 0
            For i = Von To Math.Max(Von, Bis) - 1
                If t(i) = "<"c Then
                    InTag = True
                ElseIf t(i) = ">"c And InTag Then
                    InTag = False
                ElseIf Not InTag Then
                    Liste.Add(i)
                End If
            Next
            Return Liste
        End Function

        ''' <summary>Searches forward from the range's start outside of tags (flags: 2 whole word, 4 match case).</summary>
        Public Function findText(ByVal Suche As String, Optional ByVal count As Integer = 1, Optional ByVal flags As Integer = 0) As Boolean
            ' The count argument is ignored, so the search always runs forward, while in the DOM's
            ' findText a negative count searches backward.
            Dim Pos = Sichtbar(Start)
            Dim t = Ed.DocumentHTML
            Dim Zeichen = New String(Pos.Select(Function(i) t(i)).ToArray())
            Dim Muster = Regex.Escape(Suche)
            If (flags And 2) <> 0 Then Muster = "(?<!\w)" & Muster & "(?!\w)"
            Dim m = Regex.Match(Zeichen, Muster, If((flags And 4) <> 0, RegexOptions.None, RegexOptions.IgnoreCase))
            If Not m.Success Or Suche = "" Then Return False
            Start = Pos(m.Index)
            Ende = Pos(m.Index + m.Length - 1) + 1
            Return True
        End Function

        Public Sub [select](Optional ByVal x As Object = Nothing)
            Ed.Markiere(Start, Ende)
        End Sub

        ''' <summary>
        ''' Unlike the DOM's scrollIntoView, which only scrolls and takes a flag for whether the
        ''' range's start or end is aligned, this ignores its argument and also selects the range.
        ''' </summary>
        Public Sub scrollIntoView(Optional ByVal x As Object = Nothing)
            Ed.Markiere(Start, Ende)
            Ed.Quelle.ScrollToCaret()
        End Sub

        ''' <summary>Collapses the range and moves it n characters forward, outside of tags.</summary>
        Public Function move(ByVal Einheit As String, ByVal n As Integer) As Integer
            ' Einheit is ignored, so n always counts characters, while the DOM's move also takes
            ' word, sentence and textedit units.
            Dim Pos = Sichtbar(Start)
            Dim k = Math.Min(n, Pos.Count)
            Start = If(k < Pos.Count, Pos(k), Ed.DOM.body.Bereich()(1))
            Ende = Start
            Return k
        End Function

        Public Function getBookmark() As String
            Return Start & ":" & Ende
        End Function

        Public Function moveToBookmark(ByVal Marke As String) As Boolean
            ' True comes back for every bookmark that parses, while the DOM's moveToBookmark
            ' returns False when it cannot move to the bookmark.
            Dim Teile = Marke.Split(":"c)
            Start = CInt(Teile(0))
            Ende = CInt(Teile(1))
            Return True
        End Function

        Public ReadOnly Property commonParentElement As Element
            Get
                Return If(Ed.Umgebend(Start, Ende), New Element(Ed, "BODY", 0, 0))
            End Get
        End Property
    End Class
#End Region

End Namespace
