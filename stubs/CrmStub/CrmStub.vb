' A stand-in for the CRM's web service, not the real server: a small console program that serves
' webservice.php on this machine, so that the tutorial can be run and tested where no CRM can be
' had. It keeps one user, the sessions and a few Contacts and Accounts in memory and answers the
' operations that the tutorial sends, in JSON, always with HTTP status 200.
' Start: mono CrmStub.exe [address] [port], 127.0.0.1 and 8080 by default.
Imports System.Collections.Specialized
Imports System.Net
Imports System.Security.Cryptography
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Web
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' Answers webservice.php from in-memory state: Start resets token, sessions and deletions, seeds
''' four Contacts and three Accounts with the n-th record modified n days earlier, and runs Serve on
''' a background thread. Serve merges query string and POST form, and Answer wraps Operate's result
''' or its error code in a success envelope, other exceptions becoming INVALID_PARAMETER. Only
''' getchallenge and login run without a known sessionName. Login accepts the MD5 hex of the latest
''' token plus UserAccessKey; that token stays usable until the next getchallenge whatever
''' expireTime says, and sessions last until logout or the next Start.
''' </summary>
Public Module CrmStub
    Public Const UserName As String = "admin"
    Public Const UserAccessKey As String = "Tutorial4Key"

    Private lastToken As String
    Private sessions As HashSet(Of String)
    Private records As SortedDictionary(Of String, List(Of JObject))
    Private fields As Dictionary(Of String, String())
    Private deleted As List(Of Tuple(Of String, String, Long))

    Private Class CrmError
        Inherits Exception
        Public ReadOnly Code As String

        Public Sub New(code As String, message As String)
            MyBase.New(message)
            Me.Code = code
        End Sub
    End Class

    Sub Main(args As String())
        Dim listener = Start(If(args.Length > 0, args(0), "127.0.0.1"), If(args.Length > 1, CInt(args(1)), 8080))
        Console.WriteLine("CRM webservice stand-in: " & listener.Prefixes.First() & "webservice.php, user " & UserName & ", access key " & UserAccessKey)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Seeds the data and serves webservice.php on a background thread.</summary>
    Public Function Start(address As String, port As Integer) As HttpListener
        Dim now = Seconds()
        lastToken = Nothing
        sessions = New HashSet(Of String)
        deleted = New List(Of Tuple(Of String, String, Long))
        fields = New Dictionary(Of String, String()) From {
            {"Contacts", {"id", "firstname", "lastname", "email", "modifiedtime"}},
            {"Accounts", {"id", "accountname", "phone", "modifiedtime"}}}
        records = New SortedDictionary(Of String, List(Of JObject)) From {
            {"Contacts", Make("Contacts", now, {"12x1", "Anna", "Berg", "anna.berg@example.com"}, {"12x2", "Ben", "Kraus", "ben.kraus@example.com"},
                              {"12x3", "Clara", "Vogt", "clara.vogt@example.com"}, {"12x4", "David", "Berg", "david.berg@example.com"})},
            {"Accounts", Make("Accounts", now, {"11x1", "Nordwind GmbH", "+49 30 1234"}, {"11x2", "Sonnenhof AG", "+49 89 5678"},
                              {"11x3", "Bergblick KG", "+49 40 9012"})}}

        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://" & address & ":" & port & "/")
        listener.Start()
        Dim serving As New Thread(Sub() Serve(listener))
        serving.IsBackground = True
        serving.Start()
        Return listener
    End Function

    ' The n-th record of a type was last modified n days before the start.
    Private Function Make(type As String, now As Long, ParamArray values As String()()) As List(Of JObject)
        Dim list As New List(Of JObject)
        For n = 0 To values.Length - 1
            Dim record As New JObject()
            For f = 0 To values(n).Length - 1
                record(fields(type)(f)) = values(n)(f)
            Next
            record("modifiedtime") = now - 86400 * (n + 1)
            list.Add(record)
        Next
        Return list
    End Function

    Private Sub Serve(listener As HttpListener)
        While listener.IsListening
            Dim context = listener.GetContext()
            Dim request = context.Request
            If request.Url.AbsolutePath.EndsWith("/webservice.php") Then
                Dim parameters As New NameValueCollection(request.QueryString)
                If request.HttpMethod = "POST" Then
                    parameters.Add(HttpUtility.ParseQueryString(New IO.StreamReader(request.InputStream).ReadToEnd()))
                End If
                Dim body = Encoding.UTF8.GetBytes(Answer(parameters).ToString(Formatting.None))
                context.Response.ContentType = "application/json"
                context.Response.OutputStream.Write(body, 0, body.Length)
            Else
                context.Response.StatusCode = 404
            End If
            context.Response.Close()
        End While
    End Sub

    Private Function Answer(parameters As NameValueCollection) As JObject
        Try
            Return New JObject(New JProperty("success", True), New JProperty("result", Operate(parameters)))
        Catch ex As Exception
            Dim code = If(TypeOf ex Is CrmError, DirectCast(ex, CrmError).Code, "INVALID_PARAMETER")
            Return JObject.FromObject(New With {.success = False, .error = New With {code, .message = ex.Message}})
        End Try
    End Function

    Private Function Operate(p As NameValueCollection) As JToken
        Dim operation = p("operation")
        If operation = "getchallenge" Then
            If p("username") <> UserName Then Throw New CrmError("INVALID_USER", "Unknown user: " & p("username"))
            lastToken = Guid.NewGuid().ToString("N")
            Return JObject.FromObject(New With {.token = lastToken, .serverTime = Seconds(), .expireTime = Seconds() + 300})
        End If
        If operation = "login" Then
            If p("username") <> UserName OrElse lastToken Is Nothing OrElse p("accessKey") <> Md5Hex(lastToken & UserAccessKey) Then
                Throw New CrmError("INVALID_USER_CREDENTIALS", "Invalid username or access key")
            End If
            Dim session = Guid.NewGuid().ToString("N")
            sessions.Add(session)
            Return JObject.FromObject(New With {.sessionName = session, .userId = "19x1"})
        End If
        If Not sessions.Contains(If(p("sessionName"), "")) Then Throw New CrmError("INVALID_SESSIONID", "Session is invalid or has ended, log in first")

        Select Case operation
            Case "listtypes"
                Return New JObject(New JProperty("types", New JArray(records.Keys)))
            Case "describe"
                Dim type = FindType(p("elementType"))
                Return New JObject(New JProperty("name", type), New JProperty("fields",
                    New JArray(fields(type).Select(Function(f) JObject.FromObject(New With {.name = f, .type = If(f = "id", "id", If(f = "modifiedtime", "datetime", "string"))})))))
            Case "retrieve"
                Return FindRecord(p("id"))
            Case "delete"
                Dim record = FindRecord(p("id"))
                Dim type = records.Keys.First(Function(t) records(t).Contains(record))
                records(type).Remove(record)
                deleted.Add(Tuple.Create(type, p("id"), Seconds()))
                Return New JObject(New JProperty("status", "successful"))
            Case "query"
                Return Query(If(p("query"), ""))
            Case "sync"
                Dim type = FindType(p("elementType"))
                Dim since = CLng(p("modifiedTime"))
                Return New JObject(
                    New JProperty("updated", New JArray(records(type).Where(Function(r) CLng(r("modifiedtime")) > since))),
                    New JProperty("deleted", New JArray(deleted.Where(Function(d) d.Item1 = type AndAlso d.Item3 > since).Select(Function(d) d.Item2))),
                    New JProperty("lastModifiedTime", Seconds()))
            Case "logout"
                sessions.Remove(p("sessionName"))
                Return New JObject(New JProperty("message", "successful"))
        End Select
        Throw New CrmError("UNKNOWN_OPERATION", "Unknown operation: " & operation)
    End Function

    ''' <summary>SELECT * | field, … FROM type [WHERE field = 'value'] [LIMIT n];</summary>
    Private Function Query(text As String) As JArray
        Dim m = Regex.Match(text, "^\s*SELECT\s+(\*|\w+(?:\s*,\s*\w+)*)\s+FROM\s+(\w+)(?:\s+WHERE\s+(\w+)\s*=\s*'([^']*)')?(?:\s+LIMIT\s+(\d+))?\s*;\s*$", RegexOptions.IgnoreCase)
        If Not m.Success Then Throw New CrmError("QUERY_SYNTAX_ERROR", "Cannot read the query: " & text)
        Dim type = FindType(m.Groups(2).Value)
        Dim columns = If(m.Groups(1).Value = "*", fields(type), m.Groups(1).Value.Split(","c).Select(Function(c) c.Trim()).ToArray())
        Dim unknown = columns.Concat(If(m.Groups(3).Success, {m.Groups(3).Value}, {})).Where(Function(c) Not fields(type).Contains(c))
        If unknown.Any() Then Throw New CrmError("QUERY_SYNTAX_ERROR", "Unknown field in " & type & ": " & unknown.First())

        Dim found = records(type).Where(Function(r) Not m.Groups(3).Success OrElse CStr(r(m.Groups(3).Value)) = m.Groups(4).Value)
        If m.Groups(5).Success Then found = found.Take(CInt(m.Groups(5).Value))
        Return New JArray(found.Select(Function(r) New JObject(columns.Select(Function(c) New JProperty(c, r(c))))))
    End Function

    Private Function FindType(name As String) As String
        If name Is Nothing OrElse Not records.ContainsKey(name) Then Throw New CrmError("INVALID_MODULE", "Unknown type: " & name)
        Return name
    End Function

    Private Function FindRecord(id As String) As JObject
        Dim record = records.Values.SelectMany(Function(list) list).FirstOrDefault(Function(r) CStr(r("id")) = id)
        If record Is Nothing Then Throw New CrmError("RECORD_NOT_FOUND", "No record with id " & id)
        Return record
    End Function

    Public Function Md5Hex(text As String) As String
        Return String.Concat(MD5.Create().ComputeHash(Encoding.ASCII.GetBytes(text)).Select(Function(b) b.ToString("x2")))
    End Function

    Private Function Seconds() As Long
        Return DateTimeOffset.UtcNow.ToUnixTimeSeconds()
    End Function
End Module
