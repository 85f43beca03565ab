Imports System.Net
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test starts Form1 as the program does, in a new working directory (the data lives under
' it), on the web stand-in as the proxy.
Module TestHelpers

    ''' <summary>
    ''' Port of the local web handler; every WebRequest is routed to it through the default proxy.
    ''' </summary>
    Public Const WebPort As Integer = 18080
    ''' <summary>
    ''' Set once the web handler runs, so it is started only once for the whole test process.
    ''' </summary>
    Dim webstarted As Boolean
    ''' <summary>
    ''' The single mail server process, shared between tests until StopMailServer clears it.
    ''' </summary>
    Dim mailserver As Process
    ''' <summary>
    ''' Only the latest Answer call has a live timer, because each call disposes the one before it.
    ''' </summary>
    Dim answertimer As Timer
    ''' <summary>
    ''' Written from the process output thread and read by MailReceived, so both lock on it.
    ''' </summary>
    Public MailLog As New Text.StringBuilder

    Function NewForm() As Form1
        ' Each call gets its own folder, named with a GUID in "N" format (32 hex digits, no
        ' hyphens), and makes it the working directory, so one test's data files never reach
        ' another.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ralveren-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Directory.SetCurrentDirectory(folder)
        If Not webstarted Then
            ' The web handler and proxy are set up only on the first call; later tests reuse them.
            WebStandIn.WebStandIn.Start(WebPort)
            WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", WebPort)
            webstarted = True
        End If
        Return StartForm()
    End Function

    Function StartForm() As Form1
        Dim f As New Form1
        f.Show()
        ' DoEvents after Show lets the form's start-up handlers run before the test touches it.
        Application.DoEvents()
        Return f
    End Function

    Function Restart(ByVal f As Form1) As Form1
        ' Closing first and then pumping events lets the exit handlers write the files the new
        ' form reads.
        f.Close()
        Application.DoEvents()
        Return StartForm()
    End Function

    Function DataFile(ByVal name As String) As String
        ' On Unix "C:" is not a root, so the combined path is relative and lands in the test's
        ' working folder. Backslashes become subfolders, so "email\linkrequest.txt" ends in
        ' "email/linkrequest.txt".
        Return Path.Combine("C:", "Program Files", "Ralveren", "Ralverendata", name.Replace("\", "/"))
    End Function

    ' A sitesfound record in the layout AddToSitesfound writes.
    Function SiteRecord(ByVal url As String, Optional ByVal status As String = "notprocessed", Optional ByVal email As String = "Use Form", Optional ByVal group As String = "ourlinkspage", Optional ByVal linkback As String = "No Link Back", Optional ByVal titledescr As String = "extramessage", Optional ByVal phrase As String = "True") As String
        ' Nineteen comma-separated fields: the URL twice, status, email, group, link-back,
        ' title¦description, a fixed 3, phrase, send status, email text and eight blanks. A comma
        ' inside a value would split it into two fields.
        Return url & "," & url & "," & status & "," & email & "," & group & "," & linkback & "," & titledescr & ",3," & phrase & ",No Email sent,Select email text,blank4,blank5,blank6,blank7,blank8,blank9,blank10,blank11"
    End Function

    ' A form started on a saved project with these site records.
    Function FormWithSites(ByVal ParamArray records() As String) As Form1
        Dim f As Form1 = NewForm()
        ' Closing writes Sitesfound.dat, so the form is closed before the records are written;
        ' otherwise its exit would replace them.
        f.Close()
        File.WriteAllLines(DataFile("Sitesfound.dat"), records)
        Return StartForm()
    End Function

    Function Field(ByVal f As Form1, ByVal name As String) As Object
        ' For an unknown name GetField returns Nothing, and calling GetValue on that fails with a
        ' NullReferenceException.
        Return GetType(Form1).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    Function CallForm(ByVal f As Form1, ByVal name As String, ByVal ParamArray args() As Object) As Object
        ' Finds public or private instance methods. The arguments must match the parameters, and
        ' anything the method throws comes back wrapped in a TargetInvocationException.
        Return GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(f, args)
    End Function

    Function Sites(ByVal f As Form1) As List(Of String)
        Dim list As New List(Of String)
        ' Copies whatever sitesfound holds into a List so that xUnit compares contents.
        For Each s As String In Field(f, "sitesfound")
            list.Add(s)
        Next
        Return list
    End Function

    Function Record(ByVal f As Form1, ByVal url As String) As Object()
        For Each s As String In Field(f, "sitesfound")
            Dim fields As Object() = f.ParseRecord(s)
            ' Index 1 of a parsed record is the URL; if no record matches, the result is Nothing.
            If fields(1) = url Then Return fields
        Next
        Return Nothing
    End Function

    Sub ShowTab(ByVal f As Form1, ByVal page As TabPage)
        f.TabControl1.SelectedTab = page
        ' Pumps events so the tab-change handlers have run before the test goes on.
        Application.DoEvents()
    End Sub

    Sub Click(ByVal f As Form1, ByVal page As TabPage, ByVal button As Button)
        ShowTab(f, page)
        button.PerformClick()
        ' PerformClick runs the handler immediately; DoEvents then handles whatever the handler
        ' queued.
        Application.DoEvents()
    End Sub

    ' Answers, in order, the dialogs and message boxes that open from now on; a message box with no
    ' reply left is closed. Returns the texts they showed.
    Function Answer(ByVal ParamArray replies() As Action(Of Form)) As List(Of String)
        Dim texts As New List(Of String)
        Dim queue As New Queue(Of Action(Of Form))(replies)
        Dim handled As New List(Of Form)
        If answertimer IsNot Nothing Then answertimer.Dispose()
        ' A timer is used because a modal dialog blocks the click until it closes. The dialog's
        ' message loop still fires Tick every 200 ms on the UI thread.
        answertimer = New Timer With {.Interval = 200}
        AddHandler answertimer.Tick, Sub()
                                   For Each dialog As Form In Application.OpenForms
                                       ' Each tick answers at most one new visible form other than
                                       ' Form1; the handled list stops a dialog that stays open
                                       ' from being answered twice.
                                       If Not (TypeOf dialog Is Form1) And dialog.Visible And Not handled.Contains(dialog) Then
                                           handled.Add(dialog)
                                           ' Message boxes that keep their text in a private
                                           ' msgbox_text field report that text; other forms
                                           ' report their caption.
                                           Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           texts.Add(If(message Is Nothing, dialog.Text, CStr(message.GetValue(dialog))))
                                           If queue.Count > 0 Then queue.Dequeue()(dialog) Else dialog.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        answertimer.Start()
        ' The list is returned empty and filled later, so tests read it only after the click.
        Return texts
    End Function

    Function Reply(ByVal result As DialogResult) As Action(Of Form)
        ' Setting DialogResult on a modal form closes it with that result.
        Return Sub(dialog) dialog.DialogResult = result
    End Function

    Sub WaitForWorker(ByVal f As Form1)
        ' Waits up to four minutes, pumping events so the worker's completion handler can run on
        ' the UI thread.
        Dim until As Date = Now.AddMinutes(4)
        Do While f.BackgroundWorker1.IsBusy And Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Application.DoEvents()
    End Sub

    ' Mono cannot hand a URL to a browser here, but Process.Start first tries to run it as a
    ' program relative to the working directory: a script there stands in for the browser.
    Sub ExpectBrowser(ByVal url As String)
        ' Turning "://" into ":/" makes the URL a relative path: the scheme with its colon becomes
        ' a folder, the host a subfolder, and the rest the script file.
        Dim script As String = Path.GetFullPath(url.Replace("://", ":/"))
        Directory.CreateDirectory(Path.GetDirectoryName(script))
        ' The script creates a marker named after itself plus ".opened", which BrowserOpened waits
        ' for.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch ""$0.opened""" & vbLf)
        ' Without the execute bit, the script could not be run as a program.
        Process.Start("chmod", "+x """ & script & """").WaitForExit()
    End Sub

    Function BrowserOpened(ByVal url As String) As Boolean
        Dim marker As String = Path.GetFullPath(url.Replace("://", ":/")) & ".opened"
        ' Polls for up to five seconds, because the script runs in its own process.
        Dim until As Date = Now.AddSeconds(5)
        Do Until File.Exists(marker) Or Now > until
            Threading.Thread.Sleep(100)
        Loop
        Return File.Exists(marker)
    End Function

    ' Debian's aiosmtpd on 127.0.0.1:25 stands in for the ISP mail server; what it prints is kept.
    ' The test class that starts it ends it with StopMailServer when the test is over.
    Sub StartMailServer(ByVal f As Form1)
        If mailserver Is Nothing Then
            mailserver = New Process
            ' "-u" keeps Python's output unbuffered, so lines reach MailLog as soon as they are
            ' printed.
            mailserver.StartInfo = New ProcessStartInfo("/usr/bin/python3", "-u -m aiosmtpd -n -l 127.0.0.1:25") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            AddHandler mailserver.OutputDataReceived, Sub(sender, line)
                                                          SyncLock MailLog
                                                              MailLog.AppendLine(line.Data)
                                                          End SyncLock
                                                      End Sub
            mailserver.Start()
            mailserver.BeginOutputReadLine()
            ' Tries to connect repeatedly for up to ten seconds until the server accepts; after
            ' that, the last connection error is thrown.
            Dim until As Date = Now.AddSeconds(10)
            Do
                Try
                    Using client As New Net.Sockets.TcpClient("127.0.0.1", 25)
                    End Using
                    Exit Do
                Catch When Now < until
                    Threading.Thread.Sleep(200)
                End Try
            Loop
        End If
        ' These are set on every call, even when the server is already running, because each test
        ' has a new form.
        f.TextBox4.Text = "me@mygarden.example"
        f.TextBox5.Text = "127.0.0.1"
        f.TextBox6.Text = "Sam Gardener"
        SMTPusername = "sam"
        SMTPpassword = "secret"
    End Sub

    Sub StopMailServer()
        If mailserver Is Nothing Then Exit Sub
        ' Kills the process and then waits for it to exit before clearing the field, so a later
        ' call starts a fresh server.
        mailserver.Kill()
        mailserver.WaitForExit()
        mailserver = Nothing
    End Sub

    Function MailReceived(ByVal text As String) As Boolean
        Dim until As Date = Now.AddSeconds(5)
        ' Checks at least once, then every 100 ms until five seconds have passed.
        Do
            SyncLock MailLog
                If MailLog.ToString().Contains(text) Then Return True
            End SyncLock
            Threading.Thread.Sleep(100)
        Loop While Now < until
        Return False
    End Function

End Module
