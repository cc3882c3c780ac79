' Stand-in for My.Computer.Clipboard of Visual Basic's run-time library, which under Mono answers
' wrongly for text and pictures copied in another program. Under Unix it asks the X clipboard
' through xclip (Debian's package xclip) whether and which picture is there, and leaves text to
' Windows Forms where that works; elsewhere every call goes to the real clipboard.
Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Clipboard As Zwischenablage = New Zwischenablage
    End Class

    Friend Class Zwischenablage
        Private ReadOnly Unix As Boolean = Environment.OSVersion.Platform = PlatformID.Unix

        Public Function ContainsText() As Boolean
            If Not Unix Then Return Windows.Forms.Clipboard.ContainsText()
            Return GetText() <> ""
        End Function

        Public Function GetText() As String
            If Not Unix Then Return Windows.Forms.Clipboard.GetText()
            Try
                Return Windows.Forms.Clipboard.GetText()
            Catch ex As Exception
                ' Mono: ein Bild aus einem anderen Programm ist kein Text.
                Return ""
            End Try
        End Function

        Public Function ContainsImage() As Boolean
            If Not Unix Then Return Windows.Forms.Clipboard.ContainsImage()
            Return Bildformat() <> ""
        End Function

        Public Function GetImage() As Image
            If Not Unix Then Return Windows.Forms.Clipboard.GetImage()
            Dim Format = Bildformat()
            If Format = "" Then Return Nothing
            Return Image.FromStream(New IO.MemoryStream(Xclip("-t " & Format)))
        End Function

        ''' <summary>The picture type the X clipboard offers (PNG first), "" while it holds text.</summary>
        Private Function Bildformat() As String
            If ContainsText() Then Return ""
            Dim Typen = Text.Encoding.ASCII.GetString(Xclip("-t TARGETS")).Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
            If Typen.Contains("image/png") Then Return "image/png"
            Return If(Typen.FirstOrDefault(Function(t) t.StartsWith("image/")), "")
        End Function

        Private Function Xclip(ByVal Argumente As String) As Byte()
            Dim Daten As New IO.MemoryStream
            Try
                Using p = Process.Start(New ProcessStartInfo("xclip", "-selection clipboard -o " & Argumente) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
                    Dim Lesen = p.StandardOutput.BaseStream.CopyToAsync(Daten)
                    If Not p.WaitForExit(3000) Then p.Kill()
                    Lesen.Wait(1000)
                End Using
            Catch ex As ComponentModel.Win32Exception
                ' Kein xclip: keine Bilder aus anderen Programmen.
            End Try
            Return Daten.ToArray()
        End Function
    End Class
End Namespace
