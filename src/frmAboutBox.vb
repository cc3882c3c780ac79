''' <summary>
''' About dialog that, on load, fills its window title and labels from the application's assembly
''' information; the OK button closes it.
''' </summary>
Friend Class frmAboutBox

    Private Sub frmAboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Titel, Version, Copyright und Beschreibung kommen aus den Assembly-Informationen.
        Me.Text = "Info über " & My.Application.Info.Title
        LabelProductName.Text = My.Application.Info.ProductName
        ' Version.ToString joins every component the version defines with dots.
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
        LabelCopyright.Text = My.Application.Info.Copyright
        TextBoxDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
