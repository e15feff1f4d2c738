Imports System.Net
Imports System.Text
Imports Newtonsoft.Json
Imports System.Xml
Imports System.Threading
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.IO

Public Class WIActions
    ''' <summary>
    ''' Milliseconds the pool wait in http_get and http_post allows before TimeoutCallback aborts
    ''' the request, so 30000 gives each request 30 seconds to answer.
    ''' </summary>
    Private Const TIMEOUT As Integer = 30000
    ''' <summary>
    ''' Set by performLogin to the normalized base address, which always ends in "/", so script
    ''' names such as webservice.php can be appended directly.
    ''' </summary>
    Public serverUrl As String = ""
    Public sessionName As String = ""
    Public username As String = ""
    ' The main window of the thread that creates this object. The request callbacks run on pool
    ' threads, whose own default main would be a hidden second window, so they log through this one.
    Private ReadOnly mainForm As main = main

    ''' <summary>
    ''' Both settings go on ServicePointManager, which is process-wide, so after the first instance
    ''' is created they apply to every web request in the application, not only to this class's
    ''' requests.
    ''' </summary>
    Public Sub New()
        Try
            'Das Zertifikat des Servers prüfen:
            System.Net.ServicePointManager.ServerCertificateValidationCallback = AddressOf acceptCert
            'Expect-100 löschen, damit nur ein Request gesendet wird.
            System.Net.ServicePointManager.Expect100Continue = False
        Catch ex As Exception

            MsgBox("WSClass New: " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub


    ''' <summary>
    ''' Runs on a pool thread when BeginGetResponse completes; it either fills responseText and
    ''' response for the waiting loop or aborts the state so that loop ends.
    ''' </summary>
    Private Sub AsyncCallback(ByVal result As IAsyncResult)

        Dim state As RequestState = DirectCast(result.AsyncState, RequestState)

        Try

            Dim request As HttpWebRequest = state.request
            Dim response As HttpWebResponse = DirectCast(request.EndGetResponse(result), HttpWebResponse)

            Dim streamRead As New StreamReader(response.GetResponseStream())
            state.responseText = streamRead.ReadToEnd
            streamRead.Close()
            ' response is assigned only after responseText has been read, because the wait loops
            ' stop as soon as response is non-null and then read responseText at once.
            state.response = response

        Catch ex As WebException
            ' Logged before the abort ends the wait loop, so the reason stands before "No Response".
            If ex.Status = WebExceptionStatus.RequestCanceled Then
            Else
                ' Invoke marshals the log call to the form's thread; that thread is inside the
                ' DoEvents loop of http_get or http_post, so it processes the call while it waits.
                mainForm.Invoke(Sub() mainForm.toLog(ex.Message, "critical", True, True))
            End If

            ' Setting wasAborted ends the wait loop with responseText still Nothing, so the caller
            ' throws "No Response" and returns Nothing.
            state.Abort()
        Catch ex As Exception
            mainForm.Invoke(Sub() mainForm.toLog(ex.Message, "critical", True, True))
            state.Abort()
        End Try

    End Sub


    ''' <summary>
    ''' timedOut is True only when the wait handle was not signalled within TIMEOUT; because the
    ''' wait is registered with executeOnlyOnce, this runs once per request.
    ''' </summary>
    Private Sub TimeoutCallback(ByVal state As RequestState, ByVal timedOut As Boolean)

        Try
            If timedOut Then
                ' Aborting makes EndGetResponse in AsyncCallback fail with RequestCanceled, which
                ' that callback deliberately does not log, so the message box is the only timeout
                ' report.
                state.Abort()
                MsgBox("Request Timeout", MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox("TimeoutCallback: " & ex.Message, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Shared between the thread that waits in http_get or http_post and the pool threads running
    ''' AsyncCallback and TimeoutCallback; the callbacks write it and the polling loop reads
    ''' response, wasAborted and responseText.
    ''' </summary>
    Private Class RequestState
        Public CallerName As String
        Public request As HttpWebRequest
        Public response As HttpWebResponse
        Public responseText As String
        Public wasAborted As Boolean = False

        Public Sub New(Optional ByVal name As String = "")
            Me.CallerName = name
        End Sub

        ''' <summary>
        ''' wasAborted is only set when a request exists, and both HTTP methods assign request
        ''' before starting the response, so every abort from the callbacks ends the wait.
        ''' </summary>
        Public Sub Abort()
            If Not (Me.request Is Nothing) Then
                Me.wasAborted = True
                Me.request.Abort()
            End If
        End Sub

    End Class

    Public Sub showLoginForm()
        '-------------------------------------------------
        'Öffnen des Login-Dialogs
        '-------------------------------------------------
        main.Enabled = False
        login.Show()
    End Sub

    Public Function performLogin(ByVal url As String, ByVal username As String, ByVal key As String)

        Dim success As Boolean = False
        Dim serverresponse As String = Nothing

        If url.StartsWith("http://") = False And url.StartsWith("https://") = False Then
            url = "http://" & url
        End If
        ' The script name is appended to serverUrl, so a folder needs its closing slash.
        If Not url.EndsWith("/") Then
            url = url & "/"
        End If
        Dim uri As Uri = New Uri(url)
        serverUrl = uri.AbsoluteUri
        Dim tempstr As String

        main.toLog("Performing Login", "information", True, True)

        Try

            Dim accessKey As String
            Dim token As String
            Dim sessionNamestr As String
            Dim rootNode As XmlNode
            Dim tempNode As XmlNode

            'Zuerst wird der Zugangstoken durch einen GET-Request auf webservice.php?operation=getchallenge abgerufen. 
            'In der Antwort steht der Zugangstoken drin fest. 
            'Die getchallenge-Methode erwartet als weiteren Parameter den Loginnamen (username) des Benutzers. 

            serverresponse = http_get(uri.AbsoluteUri & "webservice.php?operation=getchallenge&username=" & System.Uri.EscapeDataString(username))

            ' http_get returns Nothing on any failure, which skips the whole exchange and leaves
            ' success False; that failure has already been logged inside http_get.
            If Not serverresponse = Nothing Then

                ' DeserializeXmlNode wraps the JSON object in a root element named "Json", so
                ' top-level properties such as success and result become its child elements.
                rootNode = JsonConvert.DeserializeXmlNode(serverresponse, "Json")
                tempNode = rootNode.SelectSingleNode("Json").SelectSingleNode("success")
                tempstr = tempNode.InnerText

                ' A JSON false, or any value other than true, takes the server's error message and
                ' throws it, so the catch below logs it and returns False.
                If Not tempstr = "true" Then
                    tempNode = rootNode.SelectSingleNode("Json").SelectSingleNode("error").SelectSingleNode("message")
                    tempstr = tempNode.InnerXml
                    Throw New Exception(tempstr)
                End If

                tempNode = rootNode.SelectSingleNode("Json").SelectSingleNode("result").SelectSingleNode("token")
                token = tempNode.InnerText

                'Das soeben bekommene token wird danach mit dem userAccessKey verkettet und per MD5 codiert:
                'Rufen Sie den Accesskey ab, indem Sie den Token und den Zugriffsschlüssel aneinanderhängen und den MD5-Hash-Wert bilden. 
                'MD5 ist ein Hash-Algoritmus mit einer festen Länge von 32 Zeichen.

                accessKey = MD5StringHash(token & key)

                main.toLog("TOKEN => " & token, "success", True, True)
                main.toLog("USERACCESSKEY => " & key, "success", True, True)
                main.toLog("accessKey => MD5 ( TOKEN + USERACCESSKEY ) ", "normal", True, True)
                main.toLog("accessKey => " & accessKey, "normal", True, True)

                'Mit diesem Accesskey das Login ausführen:
                'POST (webservice.php, "operation=login&username=<Benutzername>&accessKey=<Berechneterschlüssel>")

                '-------------------------------------------------
                'Outgoing Login-Request
                '-------------------------------------------------

                serverresponse = http_post(uri.AbsoluteUri & "webservice.php", "operation=login&username=" & System.Uri.EscapeDataString(username) & "&accessKey=" & accessKey)

                '-------------------------------------------------
                'Incoming Login-Response
                '-------------------------------------------------

                rootNode = JsonConvert.DeserializeXmlNode(serverresponse, "Json")
                ' Parsed the same way as the challenge reply: a success other than "true" turns
                ' the server's error message into an exception.
                tempNode = rootNode.SelectSingleNode("Json").SelectSingleNode("success")
                tempstr = tempNode.InnerText

                If Not tempstr = "true" Then

                    tempNode = rootNode.SelectSingleNode("Json").SelectSingleNode("error").SelectSingleNode("message")
                    tempstr = tempNode.InnerXml
                    Throw New Exception(tempstr)
                End If

                tempNode = rootNode.SelectSingleNode("Json").SelectSingleNode("result").SelectSingleNode("sessionName")
                sessionNamestr = tempNode.InnerText

                main.sessionNameTextbox.Text = sessionNamestr
                sessionName = sessionNamestr
                ' Me is required because the parameter shadows the field; the field is set only
                ' after the server has accepted the login.
                Me.username = username

                success = True

            End If

        Catch ex As Exception
            main.toLog(ex.Message, "critical", True, True)
            ' Every failure in the exchange, including the server error messages thrown above,
            ' ends here and gives False.
            Return False
        End Try

        Return success

    End Function


    ''' <summary>
    ''' Waits synchronously for a request that runs asynchronously, so the timeout can abort it,
    ''' while DoEvents keeps the form responsive and lets callbacks that Invoke onto it run. It
    ''' returns the body, or Nothing after logging the failure.
    ''' </summary>
    Public Function http_get(url As String)

        Dim responsestr As String = Nothing

        main.toLog("GET ", "normal", True, False)
        main.toLog(url, "url", False, True)

        Try
            Dim request As HttpWebRequest = WebRequest.Create(url)
            request.Method = "GET"

            Dim state As RequestState = New RequestState("Httpget")
            state.request = request
            Dim result = request.BeginGetResponse(AddressOf AsyncCallback, state)

            ' The registered wait calls TimeoutCallback once, either when the response completes
            ' with timedOut False, which it ignores, or after TIMEOUT with timedOut True.
            ThreadPool.RegisterWaitForSingleObject(result.AsyncWaitHandle, New WaitOrTimerCallback(AddressOf TimeoutCallback), state, TIMEOUT, True)

            ' The loop ends on success when AsyncCallback sets response, or on error or timeout
            ' when Abort sets wasAborted.
            While state.response Is Nothing And Not state.wasAborted
                Thread.Sleep(10)
                Application.DoEvents()
            End While

            ' After an abort, responseText was never filled, so this turns every failed or
            ' timed-out request into a "No Response" exception.
            If state.responseText Is Nothing Then
                Throw New Exception("No Response")
            End If

            responsestr = state.responseText
            state.response.Close()

            main.toLog("Request successfull!", "success", True, True)
            main.toLog("RESPONSE ", "normal", True, False)
            main.toLog(responsestr, "response", False, True)

            Return responsestr

        Catch ex As Exception
            main.toLog(ex.Message, "critical", True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Works like http_get, but first writes a form-encoded body synchronously, so the timeout only
    ''' covers the wait for the response, not sending the body.
    ''' </summary>
    Public Function http_post(url As String, data As String)

        Dim responsestr As String = Nothing
        main.toLog("POST ", "normal", True, False)
        main.toLog(url, "url", False, True)

        main.toLog("DATA ", "normal", True, False)
        main.toLog(data, "url_data", False, True)

        Try
            Dim request As HttpWebRequest = WebRequest.Create(url)
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Dim state As RequestState = New RequestState("Httppost")
            state.request = request

            Dim byteArray As Byte() = Encoding.UTF8.GetBytes(data)
            ' ContentLength must be the UTF-8 byte count, not the character count; "ü", for
            ' example, takes two bytes.
            request.ContentLength = byteArray.Length

            Dim requeststream As IO.Stream = request.GetRequestStream()
            ' Write the data to the request stream.

            requeststream.Write(byteArray, 0, byteArray.Length)
            requeststream.Close()
            Dim result = request.BeginGetResponse(AddressOf AsyncCallback, state)
            ThreadPool.RegisterWaitForSingleObject(result.AsyncWaitHandle, New WaitOrTimerCallback(AddressOf TimeoutCallback), state, TIMEOUT, True)

            While state.response Is Nothing And Not state.wasAborted
                Thread.Sleep(10)
                Application.DoEvents()
            End While

            If state.responseText Is Nothing Then
                Throw New Exception("No Response")
            End If

            responsestr = state.responseText
            state.response.Close()

            main.toLog("Request successfull!", "success", True, True)
            main.toLog("RESPONSE ", "normal", True, False)
            main.toLog(responsestr, "response", False, True)

            Return responsestr

        Catch ex As Exception
            main.toLog(ex.Message, "critical", True, True)
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Produces the 32-character lowercase hex MD5 of the ASCII bytes of the input, which the login
    ''' posts as its access key.
    ''' </summary>
    Function MD5StringHash(strString As String) As String
        Dim objMD5 As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim arrData() As Byte
        Dim arrHash() As Byte
        Dim i As Integer
        Dim sTemp As String = ""
        Dim sHash As String = ""

        arrData = System.Text.Encoding.ASCII.GetBytes(strString)

        arrHash = objMD5.ComputeHash(arrData)

        For i = 0 To arrHash.Length - 1

            ' Hex drops leading zeros, so the byte 10 yields "A", which is padded to "0A" and
            ' later lowered to "0a", keeping every byte at two characters.
            sTemp = Hex(arrHash(i))

            If Len(sTemp) = 1 Then sTemp = "0" + sTemp
            sHash = sHash + sTemp

        Next
        sHash = sHash.ToLower

        Return sHash

    End Function

    ''' <summary>
    ''' Accepts a server certificate only when the platform's checks reported no SSL policy errors;
    ''' because New registers it globally, it decides this for every HTTPS connection in the
    ''' process.
    ''' </summary>
    Private Function acceptCert(ByVal sender As Object, ByVal cert As X509Certificate, ByVal chain As X509Chain, ByVal errors As SslPolicyErrors) As Boolean
        'Nur ein gültiges Zertifikat wird akzeptiert.
        Return errors = SslPolicyErrors.None
    End Function

End Class
