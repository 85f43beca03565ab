' Stand-in for the Internet. A plain HTTP proxy on 127.0.0.1 (Mono's HttpWebRequest honours
' http_proxy): it serves the sample sites in web\ beside it, one folder a host, and answers the
' search engines' keyword and link: queries by searching those pages. Unknown hosts or paths: 404.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Module WebStandIn

    Dim webfolder As String

    Sub Main(ByVal args() As String)
        Dim port As Integer = 8080
        If args.Length > 0 Then port = CInt(args(0))
        Console.WriteLine("Web stand-in on 127.0.0.1:" & port)
        Start(port).Join()
    End Sub

    Public Function Start(ByVal port As Integer) As Threading.Thread
        webfolder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "web")
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim acceptloop As New Threading.Thread(Sub()
                                                   Do
                                                       Dim client As TcpClient = listener.AcceptTcpClient()
                                                       Threading.ThreadPool.QueueUserWorkItem(AddressOf serveclient, client)
                                                   Loop
                                               End Sub)
        acceptloop.IsBackground = True
        acceptloop.Start()
        Return acceptloop
    End Function

    Sub serveclient(ByVal state As Object)
        Using client As TcpClient = state
            Dim stream As NetworkStream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Dim requestline As String = reader.ReadLine()
            ' Headers are read and dropped and the method in the request line is never looked at,
            ' so HEAD or POST get the same full page as GET, unlike a real HTTP server.
            Do While reader.ReadLine() <> ""
            Loop
            Dim status As String = "200 OK"
            Dim body As String = answer(requestline.Split(" "c)(1), status)
            Console.WriteLine(status & " " & requestline)
            Dim bodybytes As Byte() = Encoding.UTF8.GetBytes(body)
            ' Every reply is labelled text/html, even for robots.txt or other text files, where a
            ' real server would send a type to match the file.
            Dim head As String = "HTTP/1.1 " & status & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf & _
                "Content-Length: " & bodybytes.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf
            Dim headbytes As Byte() = Encoding.ASCII.GetBytes(head)
            stream.Write(headbytes, 0, headbytes.Length)
            stream.Write(bodybytes, 0, bodybytes.Length)
        End Using
    End Sub

    Function answer(ByVal url As String, ByRef status As String) As String
        Dim address As New Uri(url)
        Dim host As String = address.Host.ToLower()
        ' Any host containing google, yahoo or msn, including unrelated ones, is answered with a
        ' results page.
        If host.Contains("google") Or host.Contains("yahoo") Or host.Contains("msn") Then Return searchpage(address)
        Dim pagepath As String = address.AbsolutePath
        If pagepath.EndsWith("/") Then pagepath = pagepath & "index.html"
        Dim file As String = Path.Combine(webfolder, host) & pagepath
        If Not System.IO.File.Exists(file) Then
            status = "404 Not Found"
            Return "<html><body>Not Found</body></html>"
        End If
        Return System.IO.File.ReadAllText(file)
    End Function

    ' Keywords: pages holding every word. link:domain: pages on other hosts that link to it. Ten
    ' results a page from the start (Google), b (Yahoo) or first (MSN) offset.
    Function searchpage(ByVal address As Uri) As String
        Dim query = Web.HttpUtility.ParseQueryString(address.Query)
        Dim words As String = query("q")
        If words Is Nothing Then words = query("p")
        If words Is Nothing Then words = ""
        Dim offset As Integer = 0
        If query("start") IsNot Nothing Then offset = CInt(query("start"))
        If query("b") IsNot Nothing Then offset = CInt(query("b")) - 1
        If query("first") IsNot Nothing Then offset = CInt(query("first")) - 1
        Dim linkedsite As String = ""
        If words.StartsWith("link:") Then
            linkedsite = words.Substring(5).Replace("http://", "").TrimEnd("/"c).ToLower()
        End If
        Dim results As New List(Of String)
        Dim files As String() = Directory.GetFiles(webfolder, "*.html", SearchOption.AllDirectories)
        Array.Sort(files)
        For Each file As String In files
            Dim pageurl As String = file.Substring(webfolder.Length + 1).Replace("\", "/")
            If pageurl.EndsWith("/index.html") Then pageurl = pageurl.Substring(0, pageurl.Length - 10)
            Dim text As String = System.IO.File.ReadAllText(file)
            Dim found As Boolean = True
            If linkedsite <> "" Then
                found = Not pageurl.StartsWith(linkedsite & "/") And text.IndexOf("http://" & linkedsite, StringComparison.OrdinalIgnoreCase) <> -1
            Else
                For Each word As String In words.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                    If text.IndexOf(word, StringComparison.OrdinalIgnoreCase) = -1 Then found = False
                Next
            End If
            If found Then results.Add(pageurl)
        Next
        Dim page As New StringBuilder("<html><head><title>Results</title></head><body>" & vbCrLf)
        For i As Integer = offset To Math.Min(offset + 10, results.Count) - 1
            page.Append("<p><a href=""http://" & results(i) & """>" & results(i) & "</a></p>" & vbCrLf)
        Next
        page.Append("</body></html>" & vbCrLf)
        Return page.ToString()
    End Function

End Module
