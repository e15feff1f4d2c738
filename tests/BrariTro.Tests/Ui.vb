Imports System.Collections.Concurrent
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test on one UI thread, where the program's default form instances live, with the
''' CRM webservice stand-in serving on this machine, and answers the forms that a job opens.
''' </summary>
Public Module Ui
    Public ReadOnly Server As String
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    Private failure As Exception

    Sub New()
        Dim free As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        free.Start()
        Dim port = DirectCast(free.LocalEndpoint, Net.IPEndPoint).Port
        free.Stop()
        CrmStub.Start("127.0.0.1", port)
        Server = "http://127.0.0.1:" & port & "/"

        Dim uiThread As New Thread(
            Sub()
                Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                AddHandler timer.Tick, AddressOf AnswerNext
                timer.Start()
                For Each job In work.GetConsumingEnumerable()
                    job()
                Next
            End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
    End Sub

    ''' <summary>Runs a test's body with a new main window shown, and fails where the body or an
    ''' answer failed or an answer was left unused.</summary>
    Public Sub Run(body As Action)
        Dim done As New ManualResetEventSlim()
        work.Add(
            Sub()
                failure = Nothing
                answers.Clear()
                handled.Clear()
                BrariTro.My.Forms.main = Nothing
                BrariTro.My.Forms.login = Nothing
                handled.Add(BrariTro.My.Forms.main)
                BrariTro.My.Forms.main.Show()
                Try
                    body()
                    If answers.Count > 0 Then Throw New Exception(answers.Count & " answers left unused")
                Catch ex As Exception
                    If failure Is Nothing Then failure = ex
                End Try
                done.Set()
            End Sub)
        If Not done.Wait(60000) Then Throw New TimeoutException("The UI thread did not finish the test")
        If failure IsNot Nothing Then Throw New Exception("Failed on the UI thread", failure)
    End Sub

    ''' <summary>Queues what the test does with the next form that opens.</summary>
    Public Sub Answer(handler As Action(Of Form))
        answers.Enqueue(handler)
    End Sub

    ''' <summary>Answers the next prompt with this text, or with Cancel where it is Nothing.</summary>
    Public Sub Prompt(text As String)
        Answer(Sub(f)
                   If text IsNot Nothing Then f.Controls.OfType(Of TextBox)().Single().Text = text
                   Click(f, If(text Is Nothing, "Cancel", "OK"))
               End Sub)
    End Sub

    Private Sub AnswerNext(sender As Object, e As EventArgs)
        If answers.Count = 0 Then Exit Sub
        Dim f = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(o) o.Visible AndAlso Not handled.Contains(o))
        If f Is Nothing Then Exit Sub
        handled.Add(f)
        AddHandler f.VisibleChanged, Sub() If Not f.Visible Then handled.Remove(f)
        Dim handler = answers.Dequeue()
        f.BeginInvoke(Sub()
                          Try
                              handler(f)
                          Catch ex As Exception
                              If failure Is Nothing Then failure = ex
                              f.Close()
                          End Try
                      End Sub)
    End Sub

    Public Sub Click(parent As Control, text As String)
        Dim button = parent.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = text)
        If button Is Nothing Then
            button = parent.Controls.OfType(Of Control)().Select(Function(c) c.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = text)).First(Function(b) b IsNot Nothing)
        End If
        button.PerformClick()
    End Sub

    ''' <summary>What a dialog says: a message box's text, or its labels and text boxes.</summary>
    Public Function Says(f As Form) As String
        Dim message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If message IsNot Nothing Then Return CStr(message.GetValue(f))
        Return String.Join(" ", f.Controls.OfType(Of Control)().Select(Function(c) c.Text))
    End Function

    Public Function Log() As String
        Return BrariTro.My.Forms.main.logTextbox.Text
    End Function

    ''' <summary>The colour of the last place in the log where this text stands.</summary>
    Public Function LogColor(text As String) As Color
        Dim box = BrariTro.My.Forms.main.logTextbox
        Dim at = box.Text.LastIndexOf(text)
        If at < 0 Then Throw New Exception("Not in the log: " & text)
        box.Select(at, text.Length)
        LogColor = box.SelectionColor
        box.Select(box.TextLength, 0)
    End Function

    ''' <summary>Logs in through the Login dialog, as a user does.</summary>
    Public Function Login(Optional key As String = CrmStub.UserAccessKey, Optional url As String = Nothing, Optional save As Boolean = False) As BrariTro.login
        BrariTro.My.Forms.main.loginButton.PerformClick()
        Dim dialog = BrariTro.My.Forms.login
        dialog.loginServerURL.Text = If(url, Server)
        dialog.loginUsername.Text = CrmStub.UserName
        dialog.loginAccessKey.Text = key
        dialog.saveLoginDataCheckbox.Checked = save
        dialog.loginSubmitButton.PerformClick()
        Return dialog
    End Function

    ''' <summary>Types text into a box as a user does: the box's KeyUp follows, with this key.</summary>
    Public Sub Type(box As TextBox, text As String, Optional key As Keys = Keys.End)
        box.Text = text
        GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New KeyEventArgs(key)})
    End Sub
End Module
