''' <summary>
''' Checks startup: the first run must show the intro K00011 and write a cfg with an author key. The
''' second launches BookME.exe under mono in its own process, with HOME set to a fresh temp folder
''' whose cfg turns on AutoLaden for a saved book. It polls until "Kopie von Buch.bme" appears, the
''' process exits or 60 seconds pass, then kills it if still running; the copy must match the book.
''' </summary>
<Collection("BookME")>
Public Class StartTest
    <Fact>
    Public Sub Start_zeigt_Einleitung_und_schreibt_cfg()
        Assert.StartsWith("K00011 Einleitung" & vbLf, Gestartet)
        Assert.Contains("<h2>Einleitung</h2>", Gestartet)
        Assert.Contains("[Autor]=", IO.File.ReadAllText(Cfg))
    End Sub

    ''' <summary>A second start of the program itself, with AutoLaden: it backs up the last book.</summary>
    <Fact>
    Public Sub Start_oeffnet_das_zuletzt_geoeffnete_Buch()
        Dim Heim = IO.Path.GetTempPath() & "Heim" & Guid.NewGuid().ToString("N")
        IO.Directory.CreateDirectory(Heim & "/.local/share/BookME")
        Ui(Sub()
               NeuesBuch()
               DateiSpeichern(Heim & "/Buch.bme")
           End Sub)
        IO.File.WriteAllText(Heim & "/.local/share/BookME/BookME4.cfg", String.Join(vbCrLf, {"Diese Datei darf manuell nicht verändert werden!",
            "[PgmUpdate]=0", "[ShowAtStartup]=0", "[AutoLaden]=1", "[AutoDatei]=" & Heim.Replace("/", "\") & "\Buch.bme", "[Standardschrift]=24"}))
        Dim Info As New ProcessStartInfo("mono", """" & Programmordner & "/BookME.exe""") With {.UseShellExecute = False}
        Info.EnvironmentVariables("HOME") = Heim
        ' MONO_IOMAP=all lets mono resolve the backslash path in AutoDatei and other Windows-style
        ' paths.
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(Info)
            Dim Ende = Now.AddSeconds(60)
            Do Until IO.File.Exists(Heim & "/Kopie von Buch.bme") Or Now > Ende Or p.HasExited
                Threading.Thread.Sleep(200)
            Loop
            If Not p.HasExited Then p.Kill()
        End Using
        Assert.Equal(IO.File.ReadAllText(Heim & "/Buch.bme"), IO.File.ReadAllText(Heim & "/Kopie von Buch.bme"))
    End Sub
End Class
