Public Class MainWindowTests

    <Fact>
    Public Sub BeforeLoginModulesQueryAndOperationsAskForTheLoginInRed()
        Ui.Run(Sub()
                   Dim main = BrariTro.My.Forms.main
                   For Each button In {main.showModulesButton, main.buildQueryButton, main.listOperationsButton}
                       button.PerformClick()
                       Assert.Equal(Color.Red, Ui.LogColor("Server URL is not defined! Perform login first"))
                   Next
                   ' Splitting on the phrase gives one piece more than its occurrences, so three
                   ' clicks must log it exactly three times: four pieces, minus one.
                   Assert.Equal(3, Ui.Log().Split({"Perform login first"}, StringSplitOptions.None).Length - 1)
                   ' No request line was logged, so none of the buttons sent anything.
                   Assert.DoesNotContain("GET", Ui.Log())
               End Sub)
    End Sub

    <Fact>
    Public Sub ShowModulesLogsTheTypeNames()
        Ui.Run(Sub()
                   Ui.Login()
                   Dim main = BrariTro.My.Forms.main
                   main.showModulesButton.PerformClick()
                   Assert.Contains(Ui.Server & "webservice.php?operation=listtypes&sessionName=" & main.WIActions.sessionName, Ui.Log())
                   Assert.Contains("""types"":[""Accounts"",""Contacts""]", Ui.Log())
               End Sub)
    End Sub

    <Fact>
    Public Sub BuildQuerySendsThePromptsQueryAndNeedsTheSemicolon()
        Ui.Run(Sub()
                   Ui.Login()
                   Dim main = BrariTro.My.Forms.main
                   Ui.Prompt("SELECT firstname FROM Contacts WHERE lastname = 'Berg';")
                   main.buildQueryButton.PerformClick()
                   ' Of the seeded Contacts only Anna (12x1) and David (12x4) have lastname Berg,
                   ' and they come back in seed order.
                   Assert.Contains("""result"":[{""firstname"":""Anna""},{""firstname"":""David""}]", Ui.Log())
                   Ui.Prompt("SELECT accountname FROM Accounts WHERE phone = '+49 89 5678';")
                   main.buildQueryButton.PerformClick()
                   Assert.Contains("""result"":[{""accountname"":""Sonnenhof AG""}]", Ui.Log())

                   ' Both the message box about the missing semicolon and a cancelled prompt must
                   ' leave the log exactly as it was here.
                   Dim before = Ui.Log()
                   Ui.Prompt("SELECT * FROM Contacts")
                   Ui.Answer(Sub(box)
                                 Assert.Equal("Your query must end with an semicolon!", Ui.Says(box))
                                 box.Close()
                             End Sub)
                   main.buildQueryButton.PerformClick()
                   Ui.Prompt(Nothing)
                   main.buildQueryButton.PerformClick()
                   Assert.Equal(before, Ui.Log())
               End Sub)
    End Sub

    <Fact>
    Public Sub TheCommandLineSendsGetOnEnterAndPostWithThePromptsData()
        Ui.Run(Sub()
                   Ui.Login()
                   Dim main = BrariTro.My.Forms.main
                   Dim session = main.WIActions.sessionName
                   ' Ui.Type raises KeyUp with Return after setting the text, which the command
                   ' box takes as sending the URL as a GET.
                   Ui.Type(main.commandBox, Ui.Server & "webservice.php?operation=retrieve&id=11x2&sessionName=" & session, Keys.Return)
                   Assert.Contains("GET " & Ui.Server & "webservice.php?operation=retrieve&id=11x2", Ui.Log())
                   Assert.Contains("Sonnenhof AG", Ui.Log())
                   Ui.Type(main.commandBox, Ui.Server & "index.php", Keys.Return)
                   Assert.Equal(Color.Red, Ui.LogColor("(404) Not Found"))

                   main.httpRequestMethod.SelectedItem = "POST"
                   main.commandBox.Text = Ui.Server & "webservice.php"
                   Ui.Prompt("operation=retrieve&id=12x3&sessionName=" & session)
                   main.commandRunButton.PerformClick()
                   Assert.Contains("POST " & Ui.Server & "webservice.php", Ui.Log())
                   Assert.Contains("clara.vogt@example.com", Ui.Log())
               End Sub)
    End Sub
End Class
