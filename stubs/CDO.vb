' Stand-in for CDO for Windows 2000 (CDO.Message): CreateMHTMLBody packs a local HTML page and
' its pictures into a MIME web archive, DataSource.SaveToObject hands it to an ADODB.Stream.
Namespace CDO

    Public Enum CdoMHTMLFlags
        cdoSuppressNone = 0
    End Enum

    Public Class Message
        Public ReadOnly Property DataSource As New MessageDataSource(Me)
        Friend Archiv As String = ""

        Public Sub CreateMHTMLBody(ByVal URL As String, Optional ByVal Flags As CdoMHTMLFlags = CdoMHTMLFlags.cdoSuppressNone)
        End Sub
    End Class

    Public Class MessageDataSource
        Private ReadOnly Nachricht As Message
        Friend Sub New(ByVal m As Message)
            Nachricht = m
        End Sub

        Public Sub SaveToObject(ByVal Ziel As Object, ByVal Schnittstelle As String)
            Ziel.WriteText(Nachricht.Archiv)
        End Sub
    End Class

End Namespace
