''' <summary>
''' Lets the user set the link target for the current selection in frmMain's AxDHTMLEdit1 editor. On
''' load, it reads the existing target from the selection's HTML and picks the matching scheme in
''' ComboTyp. ComboTyp's change handler stores that scheme's prefix in DateiTyp and rewrites the
''' text box so its scheme is swapped. Browse puts a chosen file after that prefix, and OK removes
''' any old link, waits for the editor, applies the text box as the new link and closes the form.
''' </summary>
Friend Class frmHyperlink
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the prefix for the entry last picked in ComboTyp. Until the first change it is
    ''' Nothing, which VB concatenates as an empty string.
    ''' </summary>
    Dim DateiTyp As String
    Private Sub AbbrechenButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AbbrechenButton.Click
        Me.Close()
    End Sub

    Private Sub ComboTyp_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboTyp.SelectedIndexChanged
        On Error Resume Next

        ' These indices must follow the order of the ComboTyp items in the designer.
        Select Case ComboTyp.SelectedIndex
            Case 0
                DateiTyp = ""
            Case 1
                DateiTyp = "file://"
            Case 2
                DateiTyp = "ftp://"
            Case 3
                DateiTyp = "gopher://"
            Case 4
                DateiTyp = "http://"
            Case 5
                DateiTyp = "https://"
            Case 6
                DateiTyp = "mailto:"
            Case 7
                DateiTyp = "news:"
            Case 8
                DateiTyp = "telnet://"
            Case 9
                DateiTyp = "wais://"
        End Select

        If Microsoft.VisualBasic.Right(Dateiname.Text, 3) = "://" Then
            Dateiname.Text = DateiTyp
        Else
            Dim StartPos As Integer
            StartPos = InStr(Dateiname.Text, ":")
            If StartPos > 0 Then
                Dim dlgIndex As Integer
                dlgIndex = InStr(StartPos, Dateiname.Text, "//")
                If dlgIndex > 0 Then
                    Dateiname.Text = DateiTyp & Mid(Dateiname.Text, dlgIndex + 2)
                Else
                    Dateiname.Text = DateiTyp & Mid(Dateiname.Text, StartPos + 1)
                End If
            Else
                Dateiname.Text = DateiTyp & Dateiname.Text
            End If
        End If
        ' Selecting all the text lets the user overwrite it by typing. The focus call is guarded
        ' because Load also raises this handler.
        Dateiname.SelectionStart = 0
        Dateiname.SelectionLength = Len(Dateiname.Text)
        If Dateiname.Visible = True Then Dateiname.Focus()

    End Sub
    Private Sub Dateiname_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Dateiname.KeyDown
        ' Return runs the same path as the OK button, so pressing Enter in the text box applies
        ' the link.
        Dim KeyCode As Short = eventArgs.KeyCode
        If KeyCode = System.Windows.Forms.Keys.Escape Then
            AbbrechenButton_Click(AbbrechenButton, New System.EventArgs())
        ElseIf KeyCode = System.Windows.Forms.Keys.Return Then
            OKButton_Click(OKButton, New System.EventArgs())
        End If
    End Sub
    Private Sub DurchsuchenButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DurchsuchenButton.Click
        On Error Resume Next
        ' The dialog belongs to frmMain, so every property is set here before it is shown. That
        ' way no setting from an earlier use carries over.
        With frmMain.OpenFileDialog1
            .CheckFileExists = True
            .CheckPathExists = True
            .DefaultExt = "bme"
            .DereferenceLinks = True
            .Filter = "Alle Dateien (*.*)|*.*"
            .Multiselect = False
            .RestoreDirectory = True
            .ShowHelp = False
            .ShowReadOnly = False
            .ReadOnlyChecked = False
            .Title = "Durchsuchen"
            .FileName = ""
            .ValidateNames = True
            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' The scheme is put before the chosen path. On cancel the text stays unchanged.
                Dateiname.Text = DateiTyp & .FileName
            End If
        End With
        ' This runs whether the dialog was confirmed or cancelled.
        Dateiname.SelectionStart = 0
        Dateiname.SelectionLength = Len(Dateiname.Text)
        Dateiname.Focus()
    End Sub
    Private Sub frmHyperlink_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' A disabled unlink command means the selection holds no link. In that case, the file
        ' entry is preset and nothing is read from the selection.
        If frmMain.AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_UNLINK) = DHTMLEDLib.DHTMLEDITCMDF.DECMDF_DISABLED Then
            ComboTyp.SelectedIndex = 1
            Exit Sub
        End If
        Dim range As Object
        ' The range is late-bound, so HTMLText is resolved at run time. With On Error Resume Next,
        ' a failure there leaves the text box unchanged.
        range = frmMain.AxDHTMLEdit1.DOM.selection.createRange
        Dim i, j As Integer
        i = InStr(range.HTMLText, Chr(34))
        If i > 0 Then
            j = InStrRev(range.HTMLText, Chr(34))
            If j > i + 1 Then
                Dateiname.Text = Mid(range.HTMLText, i + 1, j - i - 1)
            Else
                Dateiname.Text = ""
            End If
        Else
            Dateiname.Text = ""
        End If
        ' Five characters tell "http:" from "https". Setting SelectedIndex raises
        ' SelectedIndexChanged, which rewrites the text with the matching prefix. Unknown schemes
        ' fall back to the bookmark entry.
        Select Case Microsoft.VisualBasic.Left(Dateiname.Text, 5)
            Case "file:"
                ComboTyp.SelectedIndex = 1
            Case "ftp:/"
                ComboTyp.SelectedIndex = 2
            Case "gophe"
                ComboTyp.SelectedIndex = 3
            Case "http:"
                ComboTyp.SelectedIndex = 4
            Case "https"
                ComboTyp.SelectedIndex = 5
            Case "mailt"
                ComboTyp.SelectedIndex = 6
            Case "news:"
                ComboTyp.SelectedIndex = 7
            Case "telne"
                ComboTyp.SelectedIndex = 8
            Case "wais:"
                ComboTyp.SelectedIndex = 9
            Case Else
                ComboTyp.SelectedIndex = 0
        End Select
    End Sub
    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        On Error Resume Next
        Dateiname.SelectionStart = 0
        ' An unlink command that is disabled means the selection holds no link, so the link is
        ' created directly. Otherwise the old link is removed first and the new one replaces it.
        If frmMain.AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_UNLINK) = DHTMLEDLib.DHTMLEDITCMDF.DECMDF_DISABLED Then
            ' If the hyperlink command is not enabled, nothing is applied, but the form still
            ' closes.
            If frmMain.AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_HYPERLINK) = DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                frmMain.AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_HYPERLINK, DHTMLEDLib.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, Dateiname.Text)
            End If
        Else
            If frmMain.AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_UNLINK) = DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                frmMain.AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_UNLINK)
            End If
            ' Wait until the editor has finished removing the old link, so the new link is applied
            ' to the unlinked selection.
            While frmMain.AxDHTMLEdit1.Busy() = True
                ' DoEvents keeps messages flowing, so the editor can finish while this loop waits.
                System.Windows.Forms.Application.DoEvents()
            End While
            If frmMain.AxDHTMLEdit1.QueryStatus(DHTMLEDLib.DHTMLEDITCMDID.DECMD_HYPERLINK) = DHTMLEDLib.DHTMLEDITCMDF.DECMDF_ENABLED Then
                frmMain.AxDHTMLEdit1.ExecCommand(DHTMLEDLib.DHTMLEDITCMDID.DECMD_HYPERLINK, DHTMLEDLib.OLECMDEXECOPT.OLECMDEXECOPT_DONTPROMPTUSER, Dateiname.Text)
            End If
        End If
        ' The form closes whether or not either command ran. With On Error Resume Next, a failed
        ' ExecCommand also ends here.
        Me.Close()
    End Sub

    ''' <summary>
    ''' The form has no CancelButton, so Escape on the OK button is routed here.
    ''' </summary>
    Private Sub OKButton_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles OKButton.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Escape Then
            AbbrechenButton_Click(AbbrechenButton, New System.EventArgs())
        End If
    End Sub
End Class
