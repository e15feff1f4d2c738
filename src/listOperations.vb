''' <summary>
''' Builds a launcher window with one button per web service operation name in opList; a click opens
''' an operationform prefilled for that operation and then closes the launcher. Load names each
''' button "opItem_" plus the operation and wires it to operationClick, which removes that prefix to
''' pick a per-operation routine. Each routine sets the form's operation, info text and parameter
''' rows through addToPanel, reads shared state from main.WIActions (username, sessionName,
''' serverUrl), then shows the form modally. The describe and sync routines first call listtypes
''' over HTTP to fill their elementType choices. The login routine asks for a token and key and
''' hashes them with MD5 before showing its form.
''' </summary>
Public Class listOperations
    ''' <summary>
    ''' This order sets the order of the buttons in the flow panel and their tab order. Each name
    ''' also becomes part of a button name that operationClick parses, so a new entry needs a
    ''' matching branch there; without one, its click only closes the list.
    ''' </summary>
    Dim opList As List(Of String) = New List(Of String)({"getchallenge", "login", "listtypes", "describe", "create", "retrieve", "update", "delete", "query", "sync", "logout", "extendsession"})
    ''' <summary>
    ''' Operations listed here get a red button. They must match the branches in operationClick that
    ''' show a message and set closeList to False, so the list stays open for them.
    ''' </summary>
    Dim notWorkingList As List(Of String) = New List(Of String)({"update", "extendsession", "create"})

    ' dynamicaly puts a button into the window for every webservice operation
    Private Sub listOperations_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim buttoncount As Integer = 0
        ' The panel is cleared so it holds only the buttons generated below.
        Me.flowLayoutPanel.Controls.Clear()

        For Each op As String In opList
            Dim b As New Button()
            b.Text = op
            ' The prefix "opItem_" is exactly seven characters, which operationClick removes with
            ' Substring(7). For example, "opItem_login" gives "login". Changing the prefix means
            ' changing that offset too.
            b.Name = "opItem_" & op

            ' Names found in notWorkingList get the red shade, and every other name gets the blue
            ' one.
            If notWorkingList.Contains(op) Then
                b.BackColor = Color.FromArgb(196, 57, 19)
            Else
                b.BackColor = Color.FromArgb(96, 157, 219)
            End If

            b.FlatAppearance.BorderColor = Color.FromArgb(72, 121, 169)
            b.FlatStyle = FlatStyle.Flat
            b.Font = New Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            b.ForeColor = Color.White
            b.Size = New System.Drawing.Size(120, 30)
            ' buttoncount counts up from zero, so tab indexes follow list order: getchallenge is
            ' 0, login is 1, and so on.
            b.TabIndex = buttoncount
            b.UseVisualStyleBackColor = True

            Me.flowLayoutPanel.Controls.Add(b)
            buttoncount = buttoncount + 1

            AddHandler b.Click, AddressOf operationClick
        Next
        ' The window size is set once, after all the buttons are in place.
        Me.Size = New System.Drawing.Size(396, 300)
    End Sub

    ' shows the right form for each webservice operation
    Private Sub operationClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only buttons created in Load are wired to this handler, so the sender is always a
        ' Button.
        Dim b As Button = DirectCast(sender, Button)

        Dim closeList As Boolean = True
        ' Names with no matching branch below leave closeList at True, so their click just closes
        ' the list.
        Dim choosenOperation As String = b.Name.Substring(7)
        If choosenOperation = "getchallenge" Then
            getchallengeProccess()
        ElseIf choosenOperation = "describe" Then
            describeProccess()
        ElseIf choosenOperation = "listtypes" Then
            listtypesProccess()
        ElseIf choosenOperation = "retrieve" Then
            retrieveProccess()
        ElseIf choosenOperation = "delete" Then
            deleteProccess()
        ElseIf choosenOperation = "sync" Then
            syncProccess()
        ElseIf choosenOperation = "query" Then
            queryProccess()
        ElseIf choosenOperation = "logout" Then
            logoutProccess()
        ElseIf choosenOperation = "login" Then
            loginProccess()
        ElseIf choosenOperation = "create" Then
            MsgBox("Example for ""create"" is not available! " & vbNewLine & "This program version does not support this operation")
            closeList = False
        ElseIf choosenOperation = "update" Then
            MsgBox("Example for ""update"" is not available! " & vbNewLine & "This operation requires a retrieved or newly created object")
            closeList = False
        ElseIf choosenOperation = "extendsession" Then
            MsgBox("Example for ""extendsession"" is not available! " & vbNewLine & "This operation requires cookies with a web client.")
            closeList = False
        End If

        ' The list window closes unless the operation is one of the three with no example.
        If closeList Then
            Me.Close()
        End If
    End Sub

    ' get challenge function
    Private Sub getchallengeProccess()
        ' The getchallenge form gets a single row, the username taken from main.WIActions.
        Dim f As New operationform()
        f.operation = "getchallenge"
        f.infotextLabel.Text = "Get a challenge token from the server."

        'fix existing parameters
        f.addToPanel("username", main.WIActions.username, True)

        f.ShowDialog()
    End Sub

    ' describes function
    Private Sub describeProccess()
        Try
            Dim retArray As List(Of String) = New List(Of String)
            ' The request asks for listtypes with the current session name. JsonConvert then turns
            ' the JSON reply into XML under a root named "Json", so it can be read with
            ' SelectSingleNode.
            Dim jsonString As String = main.WIActions.http_get(main.WIActions.serverUrl & "webservice.php?operation=listtypes&sessionName=" & main.WIActions.sessionName)
            Dim res As Xml.XmlNode = Newtonsoft.Json.JsonConvert.DeserializeXmlNode(jsonString, "Json")
            Dim nameNode As Xml.XmlNode

            nameNode = res.SelectSingleNode("Json").SelectSingleNode("success")
            ' The success flag is compared as text with "true". On any other value, the server's
            ' error message becomes the exception text, which the Catch below logs. A missing node
            ' raises an exception here as well, and it lands in the same Catch.
            If nameNode.InnerText <> "true" Then
                nameNode = res.SelectSingleNode("Json").SelectSingleNode("error").SelectSingleNode("message")
                Throw New Exception(nameNode.InnerXml)
            End If

            ' A JSON array converts to repeated elements with the same name. For example,
            ' {"types":["Contacts","Leads"]} gives two "types" nodes, and each one's inner XML
            ' becomes one choice in retArray.
            Dim root As Xml.XmlNodeList = res.SelectSingleNode("Json").SelectSingleNode("result").SelectNodes("types")

            For Each item As Xml.XmlNode In root
                retArray.Add(item.InnerXml)
            Next

            Dim f As New operationform()
            f.operation = "describe"
            f.infotextLabel.Text = "Get the type information about a given CRM object."

            'add parameters
            f.addToPanel("sessionName", main.WIActions.sessionName)
            ' The type names are passed as the fourth argument to addToPanel, for the elementType
            ' row.
            f.addToPanel("elementType", "", True, retArray)

            f.ShowDialog()
        Catch ex As Exception
            ' Any failure, whether from HTTP, parsing or a server error, is logged as critical,
            ' and no form is shown.
            main.toLog(ex.Message, "critical", True, True)
        End Try
    End Sub

    ' listtypes function 
    Private Sub listtypesProccess()
        Dim f As New operationform()
        f.operation = "listtypes"
        f.infotextLabel.Text = "List the names of all the CRM objects available through the api."

        'add parameters
        f.addToPanel("sessionName", main.WIActions.sessionName)

        f.ShowDialog()
    End Sub

    ' retrieve function
    Private Sub retrieveProccess()
        Dim f As New operationform()
        f.operation = "retrieve"
        f.infotextLabel.Text = "Retrieve a existing entry from the server."

        'add parameters
        f.addToPanel("sessionName", main.WIActions.sessionName)
        f.addToPanel("id", "", True)

        f.ShowDialog()
    End Sub

    ' delete function
    Private Sub deleteProccess()
        Dim f As New operationform()
        f.operation = "delete"
        f.infotextLabel.Text = "Delete an existing entry from the server."

        'add parameters
        f.addToPanel("sessionName", main.WIActions.sessionName)
        f.addToPanel("id", "", True)

        f.ShowDialog()
    End Sub

    ' sync function
    Private Sub syncProccess()
        Try
            Dim retArray As List(Of String) = New List(Of String)
            ' This repeats the listtypes lookup and parsing in describeProccess, so a change to
            ' how the reply is read applies to both.
            Dim jsonString As String = main.WIActions.http_get(main.WIActions.serverUrl & "webservice.php?operation=listtypes&sessionName=" & main.WIActions.sessionName)
            Dim res As Xml.XmlNode = Newtonsoft.Json.JsonConvert.DeserializeXmlNode(jsonString, "Json")
            Dim nameNode As Xml.XmlNode

            nameNode = res.SelectSingleNode("Json").SelectSingleNode("success")
            If nameNode.InnerText <> "true" Then
                nameNode = res.SelectSingleNode("Json").SelectSingleNode("error").SelectSingleNode("message")
                Throw New Exception(nameNode.InnerXml)
            End If

            Dim root As Xml.XmlNodeList = res.SelectSingleNode("Json").SelectSingleNode("result").SelectNodes("types")

            For Each item As Xml.XmlNode In root
                retArray.Add(item.InnerXml)
            Next

            Dim f As New operationform()
            f.operation = "sync"
            f.infotextLabel.Text = "Sync will return a SyncResult object containing details of changes after modifiedTime."

            'add parameters
            f.addToPanel("sessionName", main.WIActions.sessionName)
            f.addToPanel("elementType", "", True, retArray)

            ' The epoch value has an unspecified Kind, but DateTime subtraction ignores Kind.
            ' Paired with UtcNow, the difference is the elapsed UTC time.
            Dim unixEpoch As New DateTime(1970, 1, 1, 0, 0, 0, 0)
            ' modifiedTime is the number of whole seconds since 1 Jan 1970 UTC, rounded up. For
            ' example, 100.2 seconds gives "101".
            f.addToPanel("modifiedTime", CStr(Math.Ceiling((DateTime.UtcNow - unixEpoch).TotalSeconds)), True)

            f.ShowDialog()
        Catch ex As Exception
            main.toLog(ex.Message, "critical", True, True)
        End Try
    End Sub

    'query function
    Private Sub queryProccess()
        Dim f As New operationform()
        f.operation = "query"
        f.infotextLabel.Text = "CRM provides a simple query language, quite similar to select queries in sql, for fetching data."

        'add parameters
        f.addToPanel("sessionName", main.WIActions.sessionName)
        ' The query row is prefilled with a sample statement selecting all Contacts.
        f.addToPanel("query", "select * from Contacts;")

        f.ShowDialog()
    End Sub

    ' logout function
    Private Sub logoutProccess()
        Dim f As New operationform()
        f.operation = "logout"
        f.infotextLabel.Text = "Logout from the webservices session, this leaves the webservice session invalid for furthur use."

        'add parameters
        f.addToPanel("sessionName", main.WIActions.sessionName)

        f.ShowDialog()
    End Sub

    ' login function
    Private Sub loginProccess()
        Dim token As String = ""
        Dim key As String = ""
        Dim hash As String = ""

        ' InputBox returns an empty string on Cancel. If the token or the key is empty after
        ' trimming, hash stays "" and the login form still opens with an empty accessKey.
        token = InputBox("Enter the token you have got from the ""GetChallenge"" operation", "Token required", "").Trim()
        If token.Length > 0 Then
            key = InputBox("Enter your personal access key", "Access key required", "").Trim()
            If key.Length > 0 Then
                ' The token comes before the key in the hashed string. The message box then shows
                ' both inputs and the resulting hash.
                hash = main.WIActions.MD5StringHash(token & key)
                MsgBox("MD5(""" & token & """ + """ & key & """) = " & hash)
            End If
        End If

        Dim f As New operationform()
        f.operation = "login"
        ' Login is the only operation here that sets postRequest.
        f.postRequest = True
        f.infotextLabel.Text = "Login to the server using the challenge token obtained in get challenge operation."

        'add parameters
        f.addToPanel("username", main.WIActions.username, True)
        f.addToPanel("accessKey", hash, True)

        f.ShowDialog()
    End Sub

    ' noramal form run button
    Private Function createButton()
        ' Builds a blue, flat run button named commandRunButton, 100 by 23 pixels, with empty
        ' text, styled like the list buttons. Because the Function has no As clause, it is typed
        ' as returning Object.
        Dim b As New Button()
        b.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left
        b.BackColor = System.Drawing.Color.FromArgb(96, 157, 219)
        b.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(72, 121, 169)
        b.FlatStyle = FlatStyle.Flat
        b.Font = New Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        b.ForeColor = System.Drawing.Color.White
        b.Location = New System.Drawing.Point(0, 0)
        b.Name = "commandRunButton"
        b.Size = New System.Drawing.Size(100, 23)
        b.TabIndex = 10
        b.Text = ""
        b.UseVisualStyleBackColor = True

        Return b
    End Function

    Private Sub operationFormConfirm(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim b As Button = DirectCast(sender, Button)
        ' The button's direct parent must be the Form itself. If the button sits inside a panel,
        ' this cast throws.
        Dim f As Form = DirectCast(b.Parent, Form)

        f.Close()
    End Sub

    Private Sub operationFormCancel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Like operationFormConfirm, this handler only closes the parent form.
        Dim b As Button = DirectCast(sender, Button)
        Dim f As Form = DirectCast(b.Parent, Form)

        f.Close()
    End Sub

End Class
