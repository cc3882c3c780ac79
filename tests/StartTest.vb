<Collection("BookME")>
Public Class StartTest
    <Fact>
    Public Sub Start_zeigt_Einleitung_und_schreibt_cfg()
        Assert.StartsWith("K00011 Einleitung" & vbLf, Gestartet)
        Assert.Contains("<h2>Einleitung</h2>", Gestartet)
        Assert.Contains("[Autor]=", IO.File.ReadAllText(Cfg))
    End Sub
End Class
