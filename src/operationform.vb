''' <summary>
''' A dialog that builds a web service request from an operation name and parameter fields, shows it
''' as a URL and optional POST body, and sends it when confirmed. Callers set operation and
''' postRequest and call addToPanel for each parameter before the form loads, so that Load's first
''' paramChanged call includes them. Every edit to an editable field rebuilds httpUrl and httpPost
''' from the panel. Typing in the URL or body textbox overwrites those properties directly, until
''' the next field change rebuilds them.
''' </summary>
Public Class operationform
    Public Property httpUrl As String = ""
    Public Property httpPost As String = ""
    Public Property postRequest As Boolean = False
    ''' <summary>
    ''' Row counter for addToPanel: each row sits 30 pixels below the last, starting at y=8, so the
    ''' third row (count 2) lands at y=68.
    ''' </summary>
    Private controlsCount As Integer = 0

    Public Property operation As String = ""

    Private Sub operationform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        labelUrl.Text = main.WIActions.serverUrl + "webservice.php"

        Me.Text = "Operation: " + operation
        labelOperation.Text = operation
        postTextbox.Enabled = postRequest
        If postRequest Then
            labelRequestType.Text = "POST"
        Else
            labelRequestType.Text = "GET"
        End If
        ' Builds the initial URL and body from whatever rows were already added.
        paramChanged()
    End Sub

    ''' <summary>
    ''' Value controls are named "valueField_" plus the parameter name, which is how paramChanged
    ''' finds them. Read-only values use a Label, so they are still sent. With options, the value
    ''' argument is ignored.
    ''' </summary>
    Public Sub addToPanel(name As String, value As String, Optional editable As Boolean = False, Optional options As List(Of String) = Nothing)
        Dim newLabel As New Label
        newLabel.Text = name + ":"
        newLabel.Name = "nameLabel_" + name
        newLabel.Location = New Point(0, 30 * controlsCount + 8)
        newLabel.Width = 98

        paramPanel.Controls.Add(newLabel)

        If editable Then
            If options IsNot Nothing Then
                Dim newSelect As New ComboBox
                newSelect.Location = New Point(110, 30 * controlsCount + 8)
                newSelect.Name = "valueField_" + name
                newSelect.Items.AddRange(options.ToArray())
                newSelect.Sorted = True
                ' Selects the first item in sorted order, so options must contain at least one
                ' item.
                newSelect.SelectedIndex = 0
                paramPanel.Controls.Add(newSelect)
                AddHandler newSelect.SelectedIndexChanged, AddressOf paramChanged
            Else
                Dim newTextbox As New TextBox
                newTextbox.Location = New Point(110, 30 * controlsCount + 8)
                newTextbox.Name = "valueField_" + name
                newTextbox.Text = value
                paramPanel.Controls.Add(newTextbox)
                AddHandler newTextbox.TextChanged, AddressOf paramChanged
            End If
        Else
            Dim newInfoText As New Label
            newInfoText.Location = New Point(110, 30 * controlsCount + 8)
            newInfoText.Name = "valueField_" + name
            newInfoText.AutoSize = True
            newInfoText.Text = value
            paramPanel.Controls.Add(newInfoText)
        End If
        controlsCount = controlsCount + 1
    End Sub

    Private Sub paramChanged()
        httpUrl = ""

        Dim updatedParam As String = ""
        For Each child As Control In paramPanel.Controls
            If child.Name.Substring(0, 11) = "valueField_" Then

                Dim paramName As String = child.Name.Substring(11)
                Dim paramValue As String = child.Text

                ' Each value is URL-encoded. For example, fields limit=10 and type=x give
                ' "&limit=10&type=x", appended after the operation.
                updatedParam = updatedParam + "&" + paramName + "=" + Uri.EscapeDataString(paramValue)
            End If
        Next

        ' POST keeps the bare endpoint as the URL and moves operation and parameters into the
        ' body. GET puts them all in the query string.
        If postRequest Then
            httpUrl = labelUrl.Text
            httpPost = "operation=" + labelOperation.Text + updatedParam
        Else
            httpUrl = labelUrl.Text + "?operation=" + labelOperation.Text + updatedParam
        End If

        urlTextbox.Text = httpUrl
        postTextbox.Text = httpPost
    End Sub

    Private Sub confirm(sender As Object, e As EventArgs) Handles confirmButton.Click
        confirmButton.Enabled = False
        cancelButton.Enabled = False

        ' In GET mode, httpPost stays empty because its textbox is disabled. In POST mode,
        ' clearing the body textbox makes this send a GET to the bare endpoint.
        If httpPost.Length = 0 Then
            main.WIActions.http_get(httpUrl)
        Else
            main.WIActions.http_post(httpUrl, httpPost)
        End If


        Me.Close()
    End Sub

    Private Sub cancel(sender As Object, e As EventArgs) Handles cancelButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fires on KeyUp rather than TextChanged, so the programmatic assignments in paramChanged
    ''' don't trigger it.
    ''' </summary>
    Private Sub urlTextbox_TextChanged(sender As Object, e As EventArgs) Handles urlTextbox.KeyUp
        Me.httpUrl = urlTextbox.Text
    End Sub

    Private Sub postTextbox_TextChanged(sender As Object, e As EventArgs) Handles postTextbox.KeyUp
        Me.httpPost = postTextbox.Text

    End Sub


End Class
