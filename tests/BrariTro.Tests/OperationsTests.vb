Imports System.Text.RegularExpressions

Public Class OperationsTests

    ''' <summary>Clicks the operation in List operations, fills its form, and confirms it.</summary>
    Private Shared Sub Confirm(operation As String, Optional fill As Action(Of BrariTro.operationform) = Nothing)
        Ui.Answer(Sub(list) Ui.Click(list, operation))
        Ui.Answer(Sub(f)
                      If fill IsNot Nothing Then fill(DirectCast(f, BrariTro.operationform))
                      Ui.Click(f, "Confirm")
                  End Sub)
        BrariTro.My.Forms.main.listOperationsButton.PerformClick()
    End Sub

    Private Shared Sub SetValue(form As BrariTro.operationform, name As String, value As String)
        ' Parameter inputs sit in paramPanel under the name valueField_ plus the parameter; a name
        ' with no such control gives Nothing and the assignment throws, failing the test.
        form.paramPanel.Controls("valueField_" & name).Text = value
    End Sub

    ''' <summary>What the log gained while the job ran.</summary>
    Private Shared Function Logged(job As Action) As String
        ' Only the text appended after this length is returned, so the job must not clear or
        ' shorten the log.
        Dim before = Ui.Log().Length
        job()
        Return Ui.Log().Substring(before)
    End Function

    Private Shared Function LastToken() As String
        ' Searching right to left picks the token of the latest getchallenge response in the log.
        Return Regex.Match(Ui.Log(), """token"":""(\w+)""", RegexOptions.RightToLeft).Groups(1).Value
    End Function

    <Fact>
    Public Sub TheListHasTwelveButtonsAndTheThreeRedOnesOnlyShowAMessage()
        Ui.Run(Sub()
                   Ui.Login()
                   Ui.Answer(Sub(list)
                                 Dim buttons = DirectCast(list, BrariTro.listOperations).flowLayoutPanel.Controls.OfType(Of Button)()
                                 Assert.Equal({"getchallenge", "login", "listtypes", "describe", "create", "retrieve", "update", "delete", "query", "sync", "logout", "extendsession"}, buttons.Select(Function(b) b.Text))
                                 ' The red buttons are found by their exact back colour; these
                                 ' three are the operations whose click only shows the message
                                 ' checked below.
                                 Assert.Equal({"create", "update", "extendsession"}, buttons.Where(Function(b) b.BackColor = Color.FromArgb(196, 57, 19)).Select(Function(b) b.Text))
                                 For Each operation In {"create", "update", "extendsession"}
                                     Ui.Answer(Sub(box)
                                                   Assert.StartsWith("Example for """ & operation & """ is not available!", Ui.Says(box))
                                                   box.Close()
                                               End Sub)
                                     ' Each red click shows a message box, handled by the answer
                                     ' queued just above, and the list must stay open afterwards.
                                     Ui.Click(list, operation)
                                     Assert.True(list.Visible)
                                 Next
                                 list.Close()
                             End Sub)
                   BrariTro.My.Forms.main.listOperationsButton.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub GetchallengeListtypesAndQuerySendTheirRequests()
        Ui.Run(Sub()
                   Ui.Login()
                   Assert.Matches("operation=getchallenge&username=admin[\s\S]*""token"":""\w+""", Logged(Sub() Confirm("getchallenge")))
                   Assert.Contains("Unknown user: Berg & Co", Logged(Sub() Confirm("getchallenge", Sub(f) SetValue(f, "username", "Berg & Co"))))
                   Assert.Contains("""types"":[""Accounts"",""Contacts""]", Logged(Sub() Confirm("listtypes")))
                   Dim query = Logged(Sub() Confirm("query"))
                   Assert.Contains("operation=query&sessionName=" & BrariTro.My.Forms.main.WIActions.sessionName & "&query=" & Uri.EscapeDataString("select * from Contacts;"), query)
                   Assert.Contains("""lastname"":""Vogt""", query)
               End Sub)
    End Sub

    <Fact>
    Public Sub LoginPromptsForTokenAndKeyShowsTheMd5AndPostsIt()
        Ui.Run(Sub()
                   Ui.Login()
                   Confirm("getchallenge")
                   Dim accessKey = CrmStub.Md5Hex(LastToken() & CrmStub.UserAccessKey)
                   Ui.Answer(Sub(list) Ui.Click(list, "login"))
                   ' The login operation asks first for the token, then for the access key, then
                   ' shows the computed MD5 in a message box before opening its form; the answers
                   ' are queued in that order.
                   Ui.Prompt(LastToken())
                   Ui.Prompt(CrmStub.UserAccessKey)
                   Ui.Answer(Sub(box)
                                 Assert.EndsWith(" = " & accessKey, Ui.Says(box))
                                 box.Close()
                             End Sub)
                   Ui.Answer(Sub(f)
                                 Assert.Equal("operation=login&username=admin&accessKey=" & accessKey, DirectCast(f, BrariTro.operationform).postTextbox.Text)
                                 Ui.Click(f, "Confirm")
                             End Sub)
                   Assert.Matches("POST [\s\S]*""success"":true,""result"":{""sessionName"":""\w+""", Logged(Sub() BrariTro.My.Forms.main.listOperationsButton.PerformClick()))
               End Sub)
    End Sub

    <Fact>
    Public Sub DescribeOffersTheLiveTypesAndSendsTheChosenOne()
        Ui.Run(Sub()
                   Ui.Login()
                   Dim described = Logged(Sub() Confirm("describe", Sub(f)
                                                                      ' The elementType input is a ComboBox filled from a
                                                                      ' live listtypes call, which is why
                                                                      ' operation=listtypes shows up in the log below.
                                                                      Dim types = DirectCast(f.paramPanel.Controls("valueField_elementType"), ComboBox)
                                                                      Assert.Equal({"Accounts", "Contacts"}, types.Items.Cast(Of String)())
                                                                      types.SelectedItem = "Contacts"
                                                                  End Sub))
                   Assert.Contains("operation=listtypes", described)
                   Assert.Contains("""name"":""Contacts"",""fields"":[{""name"":""id""", described)
               End Sub)
    End Sub

    <Fact>
    Public Sub RetrieveAndDeleteSendTheId()
        Ui.Run(Sub()
                   Ui.Login()
                   Assert.Contains("""accountname"":""Nordwind GmbH""", Logged(Sub() Confirm("retrieve", Sub(f) SetValue(f, "id", "11x1"))))
                   Assert.Contains("""status"":""successful""", Logged(Sub() Confirm("delete", Sub(f) SetValue(f, "id", "11x1"))))
                   Assert.Contains("No record with id 11x1", Logged(Sub() Confirm("retrieve", Sub(f) SetValue(f, "id", "11x1"))))
               End Sub)
    End Sub

    <Fact>
    Public Sub SyncReturnsTheRecordsChangedAfterModifiedTime()
        Ui.Run(Sub()
                   Ui.Login()
                   ' The default modifiedTime counts in UTC, whatever the machine's time zone.
                   Dim zone = Environment.GetEnvironmentVariable("TZ")
                   Environment.SetEnvironmentVariable("TZ", "Europe/Berlin")
                   ' Clearing the cached zone data makes .NET read TZ again, so the form's default
                   ' is computed under Berlin time.
                   TimeZoneInfo.ClearCachedData()
                   Dim synced = Logged(Sub() Confirm("sync", Sub(f)
                                                                  DirectCast(f.paramPanel.Controls("valueField_elementType"), ComboBox).SelectedItem = "Contacts"
                                                                  SetValue(f, "modifiedTime", CStr(CLng(f.paramPanel.Controls("valueField_modifiedTime").Text) - 2 * 86400 - 600))
                                                              End Sub))
                   Environment.SetEnvironmentVariable("TZ", zone)
                   ' Clearing again after restoring TZ lets later code see the machine's own zone.
                   TimeZoneInfo.ClearCachedData()
                   Assert.Contains("operation=sync&sessionName=", synced)
                   Assert.Contains("""firstname"":""Ben""", synced)
                   Assert.DoesNotContain("""firstname"":""Clara""", synced)
               End Sub)
    End Sub

    <Fact>
    Public Sub LogoutEndsTheSession()
        Ui.Run(Sub()
                   Ui.Login()
                   Assert.Contains("""message"":""successful""", Logged(Sub() Confirm("logout")))
                   BrariTro.My.Forms.main.showModulesButton.PerformClick()
                   Assert.Contains("Session is invalid or has ended", Ui.Log())
               End Sub)
    End Sub

    <Fact>
    Public Sub TextEditedByHandIsSentAndCancelSendsNothing()
        Ui.Run(Sub()
                   Ui.Login()
                   Dim session = BrariTro.My.Forms.main.WIActions.sessionName
                   Ui.Answer(Sub(list) Ui.Click(list, "listtypes"))
                   Ui.Answer(Sub(f) Ui.Click(f, "Cancel"))
                   ' Cancelling the operation form must send no request, so the log gains nothing.
                   Assert.Equal("", Logged(Sub() BrariTro.My.Forms.main.listOperationsButton.PerformClick()))

                   ' Setting the URL box and raising KeyUp replaces the prepared request, so what
                   ' is sent is the hand-typed retrieve of 12x1.
                   Assert.Contains("anna.berg@example.com", Logged(Sub() Confirm("retrieve", Sub(f) Ui.Type(f.urlTextbox, Ui.Server & "webservice.php?operation=retrieve&id=12x1&sessionName=" & session))))

                   Confirm("getchallenge")
                   Dim accessKey = CrmStub.Md5Hex(LastToken() & CrmStub.UserAccessKey)
                   Ui.Answer(Sub(list) Ui.Click(list, "login"))
                   ' Cancelling the token prompt leads straight to the form, as only the form's
                   ' answer is queued after it; the POST body is then typed in by hand.
                   Ui.Prompt(Nothing)
                   Ui.Answer(Sub(f)
                                 Ui.Type(DirectCast(f, BrariTro.operationform).postTextbox, "operation=login&username=admin&accessKey=" & accessKey)
                                 Ui.Click(f, "Confirm")
                             End Sub)
                   Assert.Contains("""success"":true,""result"":{""sessionName"":", Logged(Sub() BrariTro.My.Forms.main.listOperationsButton.PerformClick()))
               End Sub)
    End Sub
End Class
