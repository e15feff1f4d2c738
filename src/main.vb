''' <summary>
''' Provides a main window for sending web-service requests and logging the results. Each button
''' builds a request URL from WIActions.serverUrl and the session name textbox, puts it in
''' commandBox, and hands it to run. The same happens when the run button is clicked or Enter is
''' pressed in the box. run sends the request through WIActions by GET or POST, and toLog writes
''' colored, timestamped lines to the log box.
''' </summary>
Public Class main

  Public WIActions As WIActions
  Public version As String
  Public versionDate As Date

  Private Sub main_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
    commandBox.Focus()
  End Sub

  Private Sub main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    Me.Text = "CRM Webservice Interactiv Tutorial"
    WIActions = New WIActions()
    version = My.Application.Info.Version.ToString()
    ' The build date shown is the last write time of the running assembly's file, not a value
    ' stored in the assembly.
    versionDate = IO.File.GetLastWriteTime(GetType(main).Assembly.Location)

    httpRequestMethod.SelectedIndex = 0
    commandBox.Focus()
  End Sub

  Private Sub loginButton_Click(sender As Object, e As EventArgs) Handles loginButton.Click
    'show login form
    login.Show()
  End Sub

  Private Sub showModules(sender As Object, e As EventArgs) Handles showModulesButton.Click

    ' Every request URL starts with serverUrl, so nothing is built until it has a value. It is
    ' checked here and in the other URL-building handlers.
    If WIActions.serverUrl.Length = 0 Then
      toLog("Server URL is not defined! Perform login first", "critical")
      Exit Sub
    End If

    commandBox.Text = WIActions.serverUrl + "webservice.php?operation=listtypes&sessionName=" + sessionNameTextbox.Text
    run()
  End Sub

  ''' <summary>
  ''' The color is set on the current selection before appending, so the appended text takes it. It
  ''' is reset to black afterwards. An unknown name such as "normal" therefore leaves the text
  ''' black.
  ''' </summary>
  Public Sub toLog(str As String, Optional customColor As String = "normal", Optional showTime As Boolean = True, Optional breakLine As Boolean = True)

    If customColor = "critical" Then
      logTextbox.SelectionColor = Color.Red
    End If

    If customColor = "information" Then
      logTextbox.SelectionColor = Color.DarkOrange
    End If

    If customColor = "success" Then
      logTextbox.SelectionColor = Color.Green
    End If

    If customColor = "internet" Then
      logTextbox.SelectionColor = Color.Blue
    End If

    If customColor = "url" Then
      logTextbox.SelectionColor = Color.Blue
    End If

    If customColor = "url_data" Then
      logTextbox.SelectionColor = Color.DarkBlue
    End If

    If customColor = "response" Then
      logTextbox.SelectionColor = Color.DimGray
    End If

    If showTime = True Then
      logTextbox.AppendText("[" & TimeOfDay & "]  ")
    End If

    logTextbox.AppendText(str)

    If breakLine = True Then
      logTextbox.AppendText(vbNewLine)
    End If

    logTextbox.SelectionColor = Color.Black
  End Sub

  Private Sub runHandle(sender As Object, e As EventArgs) Handles commandBox.KeyUp, commandRunButton.Click
    'check for enter key
    If e.GetType.Name = "KeyEventArgs" Then
      Dim evtArgs As KeyEventArgs = e

      If Not evtArgs.KeyCode = Keys.Return Then
        Exit Sub
      End If
    End If

    run()
  End Sub

  Private Sub run()
    Dim statement As String = commandBox.Text.Trim()
    If statement.Length > 0 Then
      ' The box is reset to the bare endpoint URL, and the captured statement is what gets sent.
      commandBox.Text = WIActions.serverUrl + "webservice.php"
      commandBox.Enabled = False


      ' Any method other than "POST" is sent as GET. Cancelling the POST data prompt sends an
      ' empty string.
      If httpRequestMethod.SelectedItem = "POST" Then
        Dim posts As String = InputBox("Add your POST Data in URL format")
        WIActions.http_post(statement, posts)
      Else
        WIActions.http_get(statement)
      End If


      commandBox.Enabled = True
      commandBox.Focus()
    End If
  End Sub

  Private Sub buildQueryButton_Click(sender As Object, e As EventArgs) Handles buildQueryButton.Click

    If WIActions.serverUrl.Length = 0 Then
      toLog("Server URL is not defined! Perform login first", "critical")
      Exit Sub
    End If

    Dim sql As String = InputBox("Build your own Query like in SQL", "Build query", "SELECT * FROM Contacts;").Trim()

    ' Input without a trailing semicolon is rejected, and cancelling gives an empty string, which
    ' does nothing. EscapeDataString turns spaces into %20 and the semicolon into %3B. The click
    ' is routed through runHandle, so the request runs as if clicked.
    If sql.EndsWith(";") Then

      commandBox.Text = WIActions.serverUrl + "webservice.php?operation=query&query=" + Uri.EscapeDataString(sql) + "&sessionName=" + sessionNameTextbox.Text
      commandRunButton.PerformClick()

    ElseIf sql.Length > 0 Then
      MsgBox("Your query must end with an semicolon!", MsgBoxStyle.Critical)
    End If

  End Sub

  Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles quasarix_logo.Click
    Process.Start("http://www.vendor.example/")
  End Sub

  Private Sub sessionNameTextbox_TextChanged(sender As Object, e As EventArgs) Handles sessionNameTextbox.TextChanged

  End Sub

  Private Sub listOperationsButton_Click(sender As Object, e As EventArgs) Handles listOperationsButton.Click

    If WIActions.serverUrl.Length = 0 Then
      toLog("Server URL is not defined! Perform login first", "critical")
      Exit Sub
    End If

    listOperations.ShowDialog()
  End Sub

  Private Sub showAbout(sender As Object, e As EventArgs) Handles showAboutButton.Click
    about.ShowDialog()
  End Sub

End Class
