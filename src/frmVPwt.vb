''' <summary>
''' Dialog for editing the password held in the shared VPwt string for the file named in Dateiname.
''' On load it fills the text box from VPwt unless VPwt starts with Chr(11), shows only the file
''' name, and restores the show-password option from the stored settings. OK writes the text back
''' through TextToHex, padded to at least 20 characters with Chr(11). Cancel sets VPwtAbbruch
''' instead. Escape and Enter in the text box act as those two buttons.
''' </summary>
Friend Class frmVPwt
    Inherits System.Windows.Forms.Form

    Private Sub AbbrechenButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AbbrechenButton.Click
        VPwtAbbruch = True
        Me.Close()
    End Sub

    Private Sub Check1_CheckstateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check1.CheckStateChanged
        If Check1.CheckState Then
            ' A PasswordChar of Chr(0) shows the typed text in clear.
            txtPassword.PasswordChar = Chr(0)
            txtPassword.Refresh()
        Else
            txtPassword.PasswordChar = "*"
            txtPassword.Refresh()
        End If
        ShowPassword = Check1.CheckState
        ' Saved immediately, so the choice survives even if the dialog is cancelled.
        SaveSetting(My.Application.Info.AssemblyName, "Options", "ShowPasswort", ShowPassword)
    End Sub

    Private Sub frmVPwt_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim TrennerPos As Short

        ' A leading Chr(11) is the empty marker written by OKButton_Click, so nothing is
        ' converted.
        If Microsoft.VisualBasic.Left(VPwt, 1) = Chr(11) Then
            txtPassword.Text = ""
        Else
            txtPassword.Text = HexToText(VPwt)
        End If
        ' For "x\y.dat" the last backslash is at 2 and the length is 7, so Right takes 5
        ' characters, "y.dat"; a name without a backslash is shown whole.
        TrennerPos = InStrRev(Dateiname, "\")
        If TrennerPos = 0 Then
            Label2.Text = "Datei: " & Dateiname
        Else
            Label2.Text = "Datei: " & Microsoft.VisualBasic.Right(Dateiname, Microsoft.VisualBasic.Len(Dateiname) - TrennerPos)
        End If

        ' With no stored setting the default "1" makes the password visible.
        ShowPassword = CInt(GetSetting(My.Application.Info.AssemblyName, "Options", "ShowPasswort", "1"))
        If ShowPassword = 1 Then
            Check1.Checked = True
            txtPassword.PasswordChar = Chr(0)
            txtPassword.Refresh()
        Else
            Check1.Checked = False
            txtPassword.PasswordChar = "*"
            txtPassword.Refresh()
        End If

        txtPassword.Focus()
        ' Selects the whole text so typing replaces the old password.
        SendKeys.Send("{Home}+{End}")
    End Sub

    Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
        If Microsoft.VisualBasic.Len(txtPassword.Text) = 0 Then
            VPwt = New String(Chr(11), 20)
        Else
            VPwt = TextToHex(txtPassword.Text)
            ' If TextToHex returns 8 characters, 12 Chr(11) are appended to reach 20; longer
            ' results are kept unchanged.
            If Microsoft.VisualBasic.Len(VPwt) < 20 Then
                VPwt = VPwt & New String(Chr(11), 20 - Microsoft.VisualBasic.Len(VPwt))
            End If
        End If

        Me.Close()
    End Sub

    Private Sub txtPassword_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode

        If KeyCode = System.Windows.Forms.Keys.Escape Then
            ' Calls the click handlers directly so the keys behave exactly like the buttons.
            AbbrechenButton_Click(eventSender, New System.EventArgs())
        ElseIf KeyCode = System.Windows.Forms.Keys.Enter Then
            OKButton_Click(eventSender, New System.EventArgs())
        End If
    End Sub
End Class
