' Stand-in for ADODB.Stream (Microsoft ActiveX Data Objects): a text buffer written to a file.
Namespace ADODB

    Public Enum StreamTypeEnum
        adTypeBinary = 1
        adTypeText = 2
    End Enum

    Public Enum SaveOptionsEnum
        adSaveCreateNotExist = 1
        adSaveCreateOverWrite = 2
    End Enum

    Public Class Stream
        Public Property Type As StreamTypeEnum = StreamTypeEnum.adTypeText
        ''' <summary>
        ''' Unlike ADODB.Stream, which defaults Charset to "Unicode", this stub defaults to
        ''' "us-ascii", so non-ASCII characters are saved as "?".
        ''' </summary>
        Public Property Charset As String = "us-ascii"
        Private Puffer As System.Text.StringBuilder

        Public Sub Open()
            Puffer = New System.Text.StringBuilder
        End Sub

        Public Sub WriteText(ByVal Data As String)
            Puffer.Append(Data)
        End Sub

        Public Sub SaveToFile(ByVal FileName As String, Optional ByVal Options As SaveOptionsEnum = SaveOptionsEnum.adSaveCreateNotExist)
            If Options <> SaveOptionsEnum.adSaveCreateOverWrite AndAlso IO.File.Exists(FileName) Then
                Throw New IO.IOException("Die Datei existiert bereits: " & FileName)
            End If
            IO.File.WriteAllText(FileName, Puffer.ToString(), System.Text.Encoding.GetEncoding(Charset))
        End Sub

        Public Sub Close()
            Puffer = Nothing
        End Sub
    End Class

End Namespace
