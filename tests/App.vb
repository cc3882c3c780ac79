Imports System.Threading

''' <summary>
''' Starts BookME once for the whole run, as My.Application starts it, on its own UI thread, and
''' drives it from the tests: code runs on the UI thread, and the dialogs it opens are answered.
''' </summary>
Public Module App
    Public Haupt As frmMain
    Private UiThread As Thread
    ''' <summary>The selected node, the tree's root and the page right after the start.</summary>
    Public Gestartet As String
    Public ReadOnly Programmordner As String = IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
    Public ReadOnly Eigene As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "/BookME/"
    Public ReadOnly Cfg As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "/BookME/BookME4.cfg"

    ''' <summary>What the README's start command prepares, then the program's own start.</summary>
    Public Sub Starten()
        If Haupt IsNot Nothing Then Exit Sub
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Cfg))
        IO.Directory.CreateDirectory(Eigene & "Bilder")
        IO.Directory.CreateDirectory(Eigene & "Formatvorlagen")
        IO.File.Copy(Programmordner & "/Formatvorlagen/Dokumentenvorlage 3.htm", Eigene & "Formatvorlagen/Dokumentenvorlage 3.htm", True)
        ' Kein Tipp und keine Update-Prüfung beim ersten Start der Testläufe; das Programm liest
        ' die Einstellungen unter dem Namen des gestarteten Programms, hier des Testläufers.
        Dim Name = Reflection.Assembly.GetEntryAssembly().GetName().Name
        SaveSetting(Name, "Options", "PgmUpdate", "0")
        SaveSetting(Name, "Options", "Show Tips at Startup", "0")
        Dim Bereit As New ManualResetEvent(False)
        UiThread = New Thread(Sub()
                                  ' Der erste Leerlauf der Nachrichtenschleife kommt nach frmMain_Load.
                                  AddHandler Application.Idle, Sub() Bereit.Set()
                                  WindowsApplication1.My.MyProject.Application.Run(New String() {})
                              End Sub)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        Assert.True(Bereit.WaitOne(60000), "BookME startet nicht")
        Haupt = Application.OpenForms.OfType(Of frmMain)().First()
        Gestartet = Ui(Function() Haupt.TreeView1.SelectedNode.Name & " " & Haupt.TreeView1.Nodes(0).Text & vbLf & Haupt.AxDHTMLEdit1.DocumentHTML)
    End Sub

    Public Sub Beenden()
        If Haupt Is Nothing Then Exit Sub
        Haupt.Invoke(Sub() Application.ExitThread())
        UiThread.Join(10000)
        Haupt = Nothing
    End Sub

    Public Sub Ui(ByVal a As Action)
        Tun(a)
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Dim r As T
        Tun(Sub() r = f())
        Return r
    End Function

    Private Function Direkt(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Haupt.Invoke(f), T)
    End Function

    ''' <summary>
    ''' Runs an action on the UI thread and answers, in order, each dialog it opens; a dialog
    ''' beyond the answers, or one that is left open, fails the test.
    ''' </summary>
    Public Sub Tun(ByVal aktion As Action, ByVal ParamArray antworten() As Action(Of Form))
        Dim ar = Haupt.BeginInvoke(aktion)
        Dim i = 0
        Dim Erledigt As New List(Of Form)
        Dim Fehler As Exception = Nothing
        Dim Ende = Now.AddSeconds(20)
        Do Until ar.IsCompleted
            ' Ein geschlossener Dialog kann als dieselbe Instanz wieder erscheinen.
            Erledigt.RemoveAll(Function(f) Not Direkt(Function() f.Visible))
            Dim dlg As Form = Direkt(Function() OffenerDialog(Erledigt))
            If dlg IsNot Nothing AndAlso i >= antworten.Length Then
                Dim t = Direkt(Function() DialogText(dlg))
                Haupt.Invoke(Sub() dlg.Close())
                Throw New InvalidOperationException("Unerwarteter Dialog: " & dlg.Text & ": " & t)
            ElseIf dlg IsNot Nothing Then
                Erledigt.Add(dlg)
                Dim antwort = antworten(i)
                i += 1
                ' Asynchron, denn eine Antwort kann selbst einen Dialog öffnen.
                Haupt.BeginInvoke(Sub()
                                      Try
                                          antwort(dlg)
                                      Catch ex As Exception
                                          Fehler = ex
                                      End Try
                                  End Sub)
                Ende = Now.AddSeconds(20)
            ElseIf Fehler IsNot Nothing Or Now > Ende Then
                For Each f In Erledigt
                    Haupt.Invoke(Sub() f.Close())
                Next
                If Fehler IsNot Nothing Then Throw New Exception("Antwort gescheitert", Fehler)
                Throw New TimeoutException("UI-Aktion hängt: " & Direkt(Function() String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Text & If(f.Modal, "*", "")))))
            End If
            Thread.Sleep(30)
        Loop
        Haupt.EndInvoke(ar)
        If Fehler IsNot Nothing Then Throw New Exception("Antwort gescheitert", Fehler)
        Assert.Equal(antworten.Length, i)
    End Sub

    Private Function OffenerDialog(ByVal Erledigt As List(Of Form)) As Form
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f IsNot Haupt AndAlso f.Visible AndAlso f.Modal AndAlso Not Erledigt.Contains(f) Then Return f
        Next
        Return Nothing
    End Function

    ''' <summary>The text of a message box (Mono's MessageBoxForm keeps it in msgbox_text).</summary>
    Public Function DialogText(ByVal f As Form) As String
        Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If fi Is Nothing Then Return f.Text
        Return CStr(fi.GetValue(f))
    End Function

    ''' <summary>Clicks the button with this caption.</summary>
    Public Function Knopf(ByVal Text As String, Optional ByVal Meldung As List(Of String) = Nothing) As Action(Of Form)
        Return Sub(f)
                   If Meldung IsNot Nothing Then Meldung.Add(DialogText(f))
                   Dim b = Alle(f).OfType(Of Button)().First(Function(x) x.Text.Replace("&", "") = Text)
                   b.PerformClick()
               End Sub
    End Function

    ''' <summary>Types a path into Mono's file dialog and clicks Open or Save.</summary>
    Public Function Datei(ByVal Pfad As String) As Action(Of Form)
        Return Sub(f)
                   Alle(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown And c.GetType().Name = "ComboBox").Text = Pfad
                   ' Erst klicken, wenn Monos Dialog seine Vorschaubilder fertig hat (sonst hängt er).
                   Dim Uhr As New Windows.Forms.Timer With {.Interval = 1500}
                   AddHandler Uhr.Tick, Sub()
                                            Uhr.Dispose()
                                            Alle(f).OfType(Of Button)().First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
                                        End Sub
                   Uhr.Start()
               End Sub
    End Function

    ''' <summary>Raises a control's event as the user would, through its protected On... method.</summary>
    Public Sub Ausloesen(ByVal c As Object, ByVal Methode As String, ByVal e As EventArgs)
        c.GetType().GetMethod(Methode, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Public ReadOnly Property Quelle As TextBox
        Get
            Return Haupt.AxDHTMLEdit1.Quelle
        End Get
    End Property

    ''' <summary>A new, unchanged book with the page "Einleitung" shown (runs on the UI thread).</summary>
    Public Sub NeuesBuch()
        EditorActive = False
        SaveIt = False
        Haupt.AxDHTMLEdit1.IsDirty = False
        Haupt.ToolStripButtonNew.PerformClick()
    End Sub

    ''' <summary>Double-clicks the text window into edit mode (runs on the UI thread).</summary>
    Public Sub Bearbeiten()
        Ausloesen(Quelle, "OnDoubleClick", EventArgs.Empty)
        ' Wie nach dem Loslassen der Maus zeigen die Schriftlisten die Schrift an der Einfügemarke.
        Quelle.Select(0, 0)
        Ausloesen(Quelle, "OnKeyUp", New KeyEventArgs(Keys.None))
    End Sub

    ''' <summary>Selects the first occurrence of Text in the page's source (runs on the UI thread).</summary>
    Public Sub Markiere(ByVal Text As String, Optional ByVal Laenge As Integer = -1)
        Quelle.SelectionStart = Quelle.Text.IndexOf(Text)
        Quelle.SelectionLength = If(Laenge < 0, Text.Length, Laenge)
    End Sub

    Public Function Alle(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Alle(x)))
    End Function
End Module

''' <summary>All tests share the one running program; at the end its message loop is ended.</summary>
<CollectionDefinition("BookME")>
Public Class BookMESammlung
    Implements ICollectionFixture(Of Programm)
End Class

Public Class Programm
    Implements IDisposable
    Public Sub New()
        App.Starten()
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        App.Beenden()
    End Sub
End Class
