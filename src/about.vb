''' <summary>
''' Small dialog that, on load, puts the program name and main's version and formatted version date
''' in its labels, opens a web page from a link, and closes on button click.
''' </summary>
Public Class about

    Private Sub closeFormButton_Click(sender As Object, e As EventArgs) Handles closeFormButton.Click
        Me.Close()
    End Sub

    Private Sub about_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        programmNameLabel.Text = "CRM Webservice Interactiv Tutorial " & main.version
        ' The format string gives day and month as two digits and a four-digit year, joined by
        ' dots.
        versionDate.Text = "Version from " & main.versionDate.ToString("dd.MM.yyyy")
    End Sub

    Private Sub quasarixLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles quasarixLinkLabel.LinkClicked
        Process.Start("http://www.quasarix.example/")
    End Sub
End Class
