''' <summary>Open, save, password and the .bme format.</summary>
<Collection("BookME")>
Public Class DateiTest
    <Fact>
    Public Sub Job04_Automatisch_speichern_nur_mit_Dateinamen()
        Dim Buch = IO.Path.GetTempPath() & "Auto" & Guid.NewGuid().ToString("N") & ".bme"
        Ui(Sub()
               NeuesBuch()
               SaveIt = True
               Ausloesen(Haupt.Timer1, "OnTick", EventArgs.Empty)
           End Sub)
        Assert.True(SaveIt)
        Ui(Sub()
               Dateiname = Buch
               Ausloesen(Haupt.Timer1, "OnTick", EventArgs.Empty)
           End Sub)
        Assert.False(SaveIt)
        Assert.StartsWith("BookME20", IO.File.ReadAllText(Buch))
    End Sub
End Class
