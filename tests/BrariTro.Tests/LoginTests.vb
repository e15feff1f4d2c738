Public Class LoginTests

    <Fact>
    Public Sub LoginPutsTheSessionIntoMainAndClosesTheDialog()
        Ui.Run(Sub()
                   Dim dialog = Ui.Login(url:=Ui.Server.Substring("http://".Length) & "crm")
                   Dim main = BrariTro.My.Forms.main
                   Assert.True(dialog.IsDisposed)
                   Assert.Equal(main.sessionNameTextbox.Text, main.WIActions.sessionName)
                   Assert.Contains("""sessionName"":""" & main.WIActions.sessionName & """", Ui.Log())
                   Assert.Contains(Ui.Server & "crm/webservice.php?operation=getchallenge&username=admin", Ui.Log())
                   Assert.Contains("accessKey => MD5 ( TOKEN + USERACCESSKEY )", Ui.Log())
                   Assert.Equal(Ui.Server & "crm/", main.WIActions.serverUrl)
               End Sub)
    End Sub

    <Fact>
    Public Sub AWrongAccessKeyIsLoggedInRedAndTheDialogStaysOpen()
        Ui.Run(Sub()
                   Dim dialog = Ui.Login(key:="wrong")
                   Assert.True(dialog.Visible)
                   Assert.True(dialog.Enabled)
                   Assert.Equal(Color.Red, Ui.LogColor("Invalid username or access key"))
                   Assert.Equal("", BrariTro.My.Forms.main.sessionNameTextbox.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SavedLoginDataComesBackAfterARestartAndUncheckingClearsIt()
        Ui.Run(Sub()
                   ' With main cleared, Application.Run shows a fresh main form, which the queued
                   ' answer logs into with saving on and then closes, so Run returns.
                   BrariTro.My.Forms.main = Nothing
                   Ui.Answer(Sub(f)
                                 Ui.Login(save:=True)
                                 f.Close()
                             End Sub)
                   BrariTro.My.Application.Run(New String() {})
                   BrariTro.My.Settings.Reload()
                   Assert.DoesNotContain(CrmStub.UserAccessKey, BrariTro.My.Settings.loginPassword)
                   BrariTro.My.Forms.main.Show()

                   Dim dialog = Ui.Login(save:=False)
                   Assert.Equal(Ui.Server, dialog.loginServerURL.Text)
                   Assert.Equal(CrmStub.UserName, dialog.loginUsername.Text)
                   Assert.Equal(CrmStub.UserAccessKey, dialog.loginAccessKey.Text)

                   ' The submit just before had saving unchecked and disposed its dialog, so
                   ' My.Forms makes a new login dialog, which must now open empty and unchecked.
                   BrariTro.My.Forms.main.loginButton.PerformClick()
                   Assert.Equal("", BrariTro.My.Forms.login.loginServerURL.Text)
                   Assert.False(BrariTro.My.Forms.login.saveLoginDataCheckbox.Checked)
               End Sub)
    End Sub
End Class
