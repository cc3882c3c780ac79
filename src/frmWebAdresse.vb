''' <summary>
''' Dialog that edits the shared WebAdresse setting: OK copies the text box into it and Cancel
''' clears it, both closing the form. Enter and Escape in the text box call the same two handlers.
''' On load the box is filled with the current address or a sample one, and its whole text is
''' selected.
''' </summary>
Friend Class frmWebAdresse

    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Call AbbrechenButton_Click(AbbrechenButton, New System.EventArgs())
            Case Keys.Enter
                Call OKButton_Click(OKButton, New System.EventArgs())
        End Select
    End Sub

    Private Sub AbbrechenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AbbrechenButton.Click
        WebAdresse = ""
        Me.Close()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        WebAdresse = TextBox1.Text
        Me.Close()
    End Sub

    Private Sub frmWebAdresse_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An empty address shows a sample so the expected form is visible.
        If WebAdresse.Length = 0 Then TextBox1.Text = "www.beispielseite.example" Else TextBox1.Text = WebAdresse
        ' The form is shown and painted before the keystrokes are sent, so Home and Shift+End
        ' reach the focused text box and select its whole text, which typing then replaces.
        Show()
        Refresh()
        TextBox1.Focus()
        SendKeys.Send("{Home}+{End}")
    End Sub

End Class
