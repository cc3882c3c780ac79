' Stand-in for CDO for Windows 2000 (CDO.Message): CreateMHTMLBody packs a local HTML page and the
' local pictures it names into a MIME multipart/related web archive; DataSource.SaveToObject hands
' the message to an ADODB.Stream.
Imports System.Text.RegularExpressions

Namespace CDO

    Public Enum CdoMHTMLFlags
        cdoSuppressNone = 0
    End Enum

    Public Class Message
        Public ReadOnly Property DataSource As New MessageDataSource(Me)
        Friend Archiv As String = ""
        Private Const Grenze As String = "----=_NextPart_000_BookME"

        ''' <summary>Reads the page the file URL names and builds the archive from it.</summary>
        Public Sub CreateMHTMLBody(ByVal URL As String, Optional ByVal Flags As CdoMHTMLFlags = CdoMHTMLFlags.cdoSuppressNone)
            Dim Pfad = Lokal(URL)
            Dim Seite = IO.File.ReadAllText(Pfad)
            Dim Ordner = IO.Path.GetDirectoryName(Pfad)
            Dim Teile As New Text.StringBuilder
            Teile.Append("--" & Grenze & vbCrLf & "Content-Type: text/html; charset=""us-ascii""" & vbCrLf &
                         "Content-Transfer-Encoding: 8bit" & vbCrLf & "Content-Location: " & URL & vbCrLf & vbCrLf & Seite & vbCrLf)
            Dim Gesehen As New List(Of String)
            For Each m As Match In Regex.Matches(Seite, "<(?:img\b[^>]*\bsrc|body\b[^>]*\bbackground)\s*=\s*""([^""]+)""", RegexOptions.IgnoreCase)
                Dim Quelle = m.Groups(1).Value
                Dim Datei = Lokal(Quelle)
                If Not IO.Path.IsPathRooted(Datei) Then Datei = IO.Path.Combine(Ordner, Datei)
                If Gesehen.Contains(Quelle) OrElse Not IO.File.Exists(Datei) Then Continue For
                Gesehen.Add(Quelle)
                Teile.Append("--" & Grenze & vbCrLf & "Content-Type: " & Typ(Datei) & vbCrLf & "Content-Transfer-Encoding: base64" & vbCrLf &
                             "Content-Location: " & Quelle & vbCrLf & vbCrLf &
                             Convert.ToBase64String(IO.File.ReadAllBytes(Datei), Base64FormattingOptions.InsertLineBreaks) & vbCrLf)
            Next
            Archiv = "MIME-Version: 1.0" & vbCrLf & "Content-Type: multipart/related; type=""text/html""; boundary=""" & Grenze & """" & vbCrLf & vbCrLf &
                     "This is a multi-part message in MIME format." & vbCrLf & vbCrLf & Teile.ToString() & "--" & Grenze & "--" & vbCrLf
        End Sub

        ''' <summary>A file URL or a Windows path as a path of this machine.</summary>
        Private Shared Function Lokal(ByVal Adresse As String) As String
            If Adresse.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then Adresse = Adresse.Substring(5).TrimStart("/"c, "\"c).Insert(0, "/")
            Return Adresse.Replace("\", "/")
        End Function

        Private Shared Function Typ(ByVal Datei As String) As String
            Select Case IO.Path.GetExtension(Datei).ToLowerInvariant()
                Case ".gif" : Return "image/gif"
                Case ".png" : Return "image/png"
                Case ".bmp" : Return "image/bmp"
                Case Else : Return "image/jpeg"
            End Select
        End Function
    End Class

    Public Class MessageDataSource
        Private ReadOnly Nachricht As Message
        Friend Sub New(ByVal m As Message)
            Nachricht = m
        End Sub

        ''' <summary>Writes the message into the object, an ADODB.Stream ("_Stream").</summary>
        Public Sub SaveToObject(ByVal Ziel As Object, ByVal Schnittstelle As String)
            Ziel.WriteText(Nachricht.Archiv)
        End Sub
    End Class

End Namespace
