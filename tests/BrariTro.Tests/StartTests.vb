''' <summary>
''' Starts the program as a user would and checks the main window and the About dialog it shows.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub TheProgramStartsToMainAndItsAboutDialogShowsVersionAndDate()
        Ui.Run(Sub()
                   ' Cleared so that Application.Run creates and shows a new default main, which
                   ' the queued answer receives.
                   BrariTro.My.Forms.main = Nothing
                   Ui.Answer(Sub(f)
                                 Dim shown = DirectCast(f, BrariTro.main)
                                 Assert.Same(BrariTro.My.Forms.main, shown)
                                 Assert.NotNull(shown.WIActions)
                                 ' The certificate callback installed at startup must reject a
                                 ' certificate with a chain error.
                                 Assert.False(Net.ServicePointManager.ServerCertificateValidationCallback(Nothing, Nothing, Nothing, Net.Security.SslPolicyErrors.RemoteCertificateChainErrors))
                                 Assert.Equal("GET", shown.httpRequestMethod.SelectedItem)
                                 Ui.Answer(Sub(a)
                                               Dim about = DirectCast(a, BrariTro.about)
                                               Dim exe = GetType(BrariTro.main).Assembly
                                               Assert.Equal("CRM Webservice Interactiv Tutorial " & exe.GetName().Version.ToString(), about.programmNameLabel.Text)
                                               ' The date is the executable's last write time,
                                               ' written as day.month.year.
                                               Assert.Equal("Version from " & IO.File.GetLastWriteTime(exe.Location).ToString("dd.MM.yyyy"), about.versionDate.Text)
                                               Assert.Contains("webservice.php", about.Label1.Text)
                                               Ui.Click(about, "OK")
                                           End Sub)
                                 shown.showAboutButton.PerformClick()
                                 Assert.False(BrariTro.My.Forms.about.Visible)
                                 ' Closing main lets Application.Run below return.
                                 shown.Close()
                             End Sub)
                   BrariTro.My.Application.Run(New String() {})
               End Sub)
    End Sub
End Class
