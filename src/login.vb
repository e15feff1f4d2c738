''' <summary>
''' Login form that fills its fields from saved settings on load. On submit it stores or blanks
''' those settings, then passes the trimmed server URL, username and key to WIActions.performLogin.
''' The form closes only when that call returns true. Exceptions go to main.toLog and leave the form
''' open for another attempt.
''' </summary>
Public Class login

    Public WIActions As WIActions = main.WIActions

    Private Sub login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Fields are restored only when a server URL was stored; submitting with the box unticked
        ' blanks all three settings, which skips this block.
        If My.Settings.loginServerurl.Length > 0 Then
            loginServerURL.Text = My.Settings.loginServerurl
            loginUsername.Text = My.Settings.loginUsername
            ' The key is kept encrypted for this user; one saved in plain text by an earlier
            ' version is shown as it is and encrypted at the next submit.
            Try
                loginAccessKey.Text = Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(My.Settings.loginPassword), Nothing, DataProtectionScope.CurrentUser))
            Catch ex As Exception
                loginAccessKey.Text = My.Settings.loginPassword
            End Try

            ' Keeping the box ticked means the next submit saves the restored values again instead
            ' of blanking them.
            saveLoginDataCheckbox.Checked = True
        End If

    End Sub

    Private Sub loginSubmitButton_Click(sender As System.Object, e As System.EventArgs) Handles loginSubmitButton.Click

        ' Blocks repeated clicks while the login runs; the form is re-enabled at the end whether
        ' the login fails or throws.
        Me.Enabled = False

        Try

            Dim serverURL As String
            Dim username As String
            Dim accessKey As String

            serverURL = loginServerURL.Text.Trim
            username = loginUsername.Text.Trim
            accessKey = loginAccessKey.Text.Trim

            If saveLoginDataCheckbox.Checked = True Then
                My.Settings.loginServerurl = serverURL
                My.Settings.loginUsername = username
                ' Protect ties the bytes to the current user account, and Base64 lets them sit in
                ' a string setting.
                My.Settings.loginPassword = Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(accessKey), Nothing, DataProtectionScope.CurrentUser))
            Else
                My.Settings.loginServerurl = ""
                My.Settings.loginUsername = ""
                My.Settings.loginPassword = ""
            End If


            Dim loggedin As Boolean
            loggedin = Me.WIActions.performLogin(serverURL, username, accessKey)

            If loggedin Then
                ' Mono closes no disabled form.
                Me.Enabled = True
                Me.Close()
            End If

          
        Catch ex As Exception
            ' Any exception from encryption or performLogin is logged at critical level, and the
            ' form stays open.
            main.toLog(ex.Message, "critical", True, True)
        End Try

        Me.Enabled = True

    End Sub

    Private Sub loginCancelButton_Click(sender As System.Object, e As System.EventArgs) Handles loginCancelButton.Click
        ' Closes without logging in or changing the saved settings.
        Me.Close()
    End Sub


End Class
