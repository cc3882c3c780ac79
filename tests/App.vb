Imports System.Threading

''' <summary>
''' Starts BookME once for the whole run, as My.Application starts it, on its own UI thread, and
''' drives it from the tests: code runs on the UI thread, and the dialogs it opens are answered.
''' </summary>
Public Module App
    Public Haupt As frmMain
    Private UiThread As Thread
    Public ReadOnly Programm As String = IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location)
    Public ReadOnly Eigene As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "/BookME/"
    Public ReadOnly Cfg As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "/BookME/BookME4.cfg"

    ''' <summary>What the README's start command prepares, then the program's own start.</summary>
    Public Sub Starten()
        If Haupt IsNot Nothing Then Exit Sub
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Cfg))
        IO.Directory.CreateDirectory(Eigene & "Bilder")
        IO.Directory.CreateDirectory(Eigene & "Formatvorlagen")
        IO.File.Copy(Programm & "/Formatvorlagen/Dokumentenvorlage 3.htm", Eigene & "Formatvorlagen/Dokumentenvorlage 3.htm", True)
        ' Kein Tipp und keine Update-Prüfung beim ersten Start der Testläufe; das Programm liest
        ' die Einstellungen unter dem Namen des gestarteten Programms, hier des Testläufers.
        Dim Name = Reflection.Assembly.GetEntryAssembly().GetName().Name
        SaveSetting(Name, "Options", "PgmUpdate", "0")
        SaveSetting(Name, "Options", "Show Tips at Startup", "0")
        Dim Bereit As New ManualResetEvent(False)
        UiThread = New Thread(Sub()
                                  ' Der erste Leerlauf der Nachrichtenschleife kommt nach Form1_Load.
                                  AddHandler Application.Idle, Sub() Bereit.Set()
                                  WindowsApplication1.My.MyProject.Application.Run(New String() {})
                              End Sub)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        Assert.True(Bereit.WaitOne(60000), "BookME startet nicht")
        Haupt = Application.OpenForms.OfType(Of frmMain)().First()
    End Sub

    Public Sub Beenden()
        If Haupt Is Nothing Then Exit Sub
        Ui(Sub() Application.ExitThread())
        UiThread.Join(10000)
        Haupt = Nothing
    End Sub

    Public Sub Ui(ByVal a As Action)
        Haupt.Invoke(a)
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Haupt.Invoke(f), T)
    End Function

    ''' <summary>
    ''' Runs an action on the UI thread and answers, in order, each dialog it opens.
    ''' </summary>
    Public Sub Tun(ByVal aktion As Action, ByVal ParamArray antworten() As Action(Of Form))
        Dim ar = Haupt.BeginInvoke(aktion)
        Dim i = 0
        Dim Erledigt As New List(Of Form)
        Dim Ende = Now.AddSeconds(60)
        Do Until ar.IsCompleted
            If Now > Ende Then Throw New TimeoutException("UI-Aktion hängt")
            Dim dlg As Form = Ui(Function() OffenerDialog(Erledigt))
            If dlg IsNot Nothing Then
                If i >= antworten.Length Then
                    Dim t = DialogText(dlg)
                    Ui(Sub() dlg.Close())
                    Throw New InvalidOperationException("Unerwarteter Dialog: " & dlg.Text & " " & t & " " & i & " " & Erledigt.Count & " " & dlg.GetHashCode() & " " & String.Join(",", Erledigt.Select(Function(x) x.GetType().FullName & "|" & x.Text)))
                End If
                Erledigt.Add(dlg)
                Dim antwort = antworten(i)
                i += 1
                Ui(Sub() antwort(dlg))
                Ende = Now.AddSeconds(60)
            End If
            Thread.Sleep(50)
        Loop
        Haupt.EndInvoke(ar)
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
