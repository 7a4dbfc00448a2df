' Stand-in mail server for the program's settings to point at, as a mail provider's would be.
' SMTP and POP3 on 127.0.0.1, one password for every address; each message is stored for each
' recipient as a file in a folder per address, which POP3 serves to the logged-in address.
' Usage: MailServer.exe <smtp port> <pop3 port> <password> [mail folder]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Public Module MailServer
    ' Latin-1 keeps every byte of a message as it came.
    Private ReadOnly Raw As Encoding = Encoding.GetEncoding(28591)
    ''' <summary>
    ''' The single password serves every address. SMTP AUTH compares only it and ignores the user
    ''' name, and POP3 uses USER only to choose the mailbox, unlike a provider's server, which
    ''' checks each account's own password.
    ''' </summary>
    Private password As String
    Private root As String
    Private counter As Integer

    Public Sub Main(ByVal args() As String)
        If args.Length < 3 Then
            Console.WriteLine("Usage: MailServer.exe <smtp port> <pop3 port> <password> [mail folder]")
            Environment.Exit(2)
        End If
        Start(CInt(args(0)), CInt(args(1)), args(2), If(args.Length > 3, args(3), "mail"))
        Console.WriteLine("SMTP on 127.0.0.1:" & args(0) & ", POP3 on 127.0.0.1:" & args(1) & ", mail in " & root)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    ''' <summary>Starts both listeners in the background.</summary>
    Public Sub Start(ByVal smtpPort As Integer, ByVal pop3Port As Integer, ByVal pass As String, ByVal folder As String)
        password = pass
        root = Path.GetFullPath(folder)
        Listen(smtpPort, AddressOf Smtp)
        Listen(pop3Port, AddressOf Pop3)
    End Sub

    ''' <summary>The folder that holds an address's messages.</summary>
    Public Function Mailbox(ByVal address As String) As String
        Return Path.Combine(root, address.Trim().ToLowerInvariant())
    End Function

    Private Sub Listen(ByVal port As Integer, ByVal session As Action(Of StreamReader, StreamWriter))
        ' The stub listens on loopback only and offers no TLS, since EHLO advertises no STARTTLS
        ' and CAPA no STLS. A provider's server normally offers both.
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim t As New Thread(Sub()
                                Do
                                    Dim client As TcpClient = listener.AcceptTcpClient()
                                    Dim s As New Thread(Sub()
                                                            Using client
                                                                Dim stream As NetworkStream = client.GetStream()
                                                                Dim w As New StreamWriter(stream, Raw) With {.NewLine = vbCrLf, .AutoFlush = True}
                                                                Try
                                                                    session(New StreamReader(stream, Raw), w)
                                                                Catch ex As IOException
                                                                End Try
                                                            End Using
                                                        End Sub)
                                    s.IsBackground = True
                                    s.Start()
                                Loop
                            End Sub)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Function Verb(ByVal line As String) As String
        Return line.Split(" "c)(0).ToUpperInvariant()
    End Function

    Private Function Arg(ByVal line As String) As String
        Dim i As Integer = line.IndexOf(" "c)
        Return If(i < 0, "", line.Substring(i + 1).Trim())
    End Function

    Private Function Decode64(ByVal text As String) As String
        Try
            Return Encoding.UTF8.GetString(Convert.FromBase64String(text.Trim()))
        Catch ex As FormatException
            Return Nothing
        End Try
    End Function

    ' The address inside <...> of MAIL FROM:<a> or RCPT TO:<a> SIZE=... .
    Private Function Address(ByVal line As String) As String
        Dim a As Integer = line.IndexOf("<"c), b As Integer = line.IndexOf(">"c)
        If a >= 0 AndAlso b > a Then Return line.Substring(a + 1, b - a - 1)
        Dim rest As String = line.Substring(line.IndexOf(":"c) + 1).Trim()
        Return rest.Split(" "c)(0)
    End Function

    Private Sub Smtp(ByVal r As StreamReader, ByVal w As StreamWriter)
        Dim authed As Boolean = False
        Dim from As String = Nothing
        Dim rcpt As New List(Of String)
        w.WriteLine("220 localhost stand-in SMTP ready")
        Do
            Dim line As String = r.ReadLine()
            If line Is Nothing Then Exit Sub
            Select Case Verb(line)
                Case "EHLO"
                    w.WriteLine("250-localhost")
                    w.WriteLine("250-AUTH LOGIN PLAIN")
                    w.WriteLine("250 8BITMIME")
                Case "HELO"
                    w.WriteLine("250 localhost")
                Case "AUTH"
                    Dim part() As String = Arg(line).Split(" "c)
                    Dim pass As String = Nothing
                    If part(0).ToUpperInvariant() = "PLAIN" Then
                        Dim creds As String = If(part.Length > 1, part(1), Nothing)
                        If creds Is Nothing Then
                            w.WriteLine("334 ")
                            creds = r.ReadLine()
                        End If
                        Dim plain As String = Decode64(creds)
                        If plain IsNot Nothing Then pass = plain.Substring(plain.LastIndexOf(ChrW(0)) + 1)
                    ElseIf part(0).ToUpperInvariant() = "LOGIN" Then
                        If part.Length < 2 Then
                            w.WriteLine("334 VXNlcm5hbWU6")
                            ' The user name sent for AUTH LOGIN is read and discarded.
                            r.ReadLine()
                        End If
                        w.WriteLine("334 UGFzc3dvcmQ6")
                        pass = Decode64(r.ReadLine())
                    Else
                        w.WriteLine("504 Unrecognized authentication type")
                        Continue Do
                    End If
                    authed = (pass = password)
                    w.WriteLine(If(authed, "235 Authentication successful", "535 Authentication failed"))
                Case "MAIL"
                    If Not authed Then
                        w.WriteLine("530 Authentication required")
                    Else
                        from = Address(line)
                        rcpt.Clear()
                        w.WriteLine("250 OK")
                    End If
                Case "RCPT"
                    If from Is Nothing Then
                        w.WriteLine("503 Need MAIL first")
                    Else
                        rcpt.Add(Address(line))
                        w.WriteLine("250 OK")
                    End If
                Case "DATA"
                    If rcpt.Count = 0 Then
                        w.WriteLine("503 Need RCPT first")
                        Continue Do
                    End If
                    w.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                    Dim text As New StringBuilder()
                    Do
                        Dim d As String = r.ReadLine()
                        If d Is Nothing Then Exit Sub
                        If d = "." Then Exit Do
                        If d.StartsWith(".") Then d = d.Substring(1)
                        text.Append(d).Append(vbCrLf)
                    Loop
                    For Each a As String In rcpt
                        Store(a, text.ToString())
                    Next
                    from = Nothing
                    rcpt.Clear()
                    w.WriteLine("250 OK: queued")
                Case "RSET"
                    from = Nothing
                    rcpt.Clear()
                    w.WriteLine("250 OK")
                Case "NOOP"
                    w.WriteLine("250 OK")
                Case "QUIT"
                    w.WriteLine("221 Bye")
                    Exit Sub
                Case Else
                    w.WriteLine("502 Command not implemented")
            End Select
        Loop
    End Sub

    Private Sub Store(ByVal address As String, ByVal message As String)
        Dim folder As String = Mailbox(address)
        Directory.CreateDirectory(folder)
        Dim name As String = Date.UtcNow.ToString("yyyyMMddHHmmssfff") & "-" & Interlocked.Increment(counter).ToString("D6") & ".eml"
        File.WriteAllText(Path.Combine(folder, name), message, Raw)
    End Sub

    Private Sub Pop3(ByVal r As StreamReader, ByVal w As StreamWriter)
        Dim user As String = Nothing
        Dim files As List(Of String) = Nothing
        Dim deleted As New HashSet(Of Integer)
        w.WriteLine("+OK stand-in POP3 ready")
        Do
            Dim line As String = r.ReadLine()
            If line Is Nothing Then Exit Sub
            Dim cmd As String = Verb(line), a As String = Arg(line)
            If files Is Nothing AndAlso Not {"CAPA", "USER", "PASS", "QUIT", "NOOP"}.Contains(cmd) Then
                w.WriteLine("-ERR Not logged in")
                Continue Do
            End If
            ' A message number given to LIST, UIDL, RETR or DELE: 1-based, not deleted.
            Dim n As Integer = 0
            ' A non-numeric argument counts as none, so "LIST x" lists every kept message.
            Dim numbered As Boolean = Integer.TryParse(a, n)
            If numbered AndAlso (n < 1 OrElse files Is Nothing OrElse n > files.Count OrElse deleted.Contains(n)) Then
                w.WriteLine("-ERR No such message")
                Continue Do
            End If
            Select Case cmd
                Case "CAPA"
                    w.WriteLine("+OK Capability list follows")
                    w.WriteLine("USER")
                    w.WriteLine("UIDL")
                    w.WriteLine(".")
                Case "USER"
                    user = a
                    w.WriteLine("+OK")
                Case "PASS"
                    If user Is Nothing OrElse a <> password Then
                        w.WriteLine("-ERR [AUTH] Authentication failed")
                    Else
                        Dim folder As String = Mailbox(user)
                        files = If(Directory.Exists(folder), Directory.GetFiles(folder, "*.eml").OrderBy(Function(f) f).ToList(), New List(Of String))
                        w.WriteLine("+OK Logged in")
                    End If
                Case "STAT"
                    Dim live = Kept(files, deleted)
                    w.WriteLine("+OK " & live.Count & " " & live.Sum(Function(i) New FileInfo(files(i - 1)).Length))
                Case "LIST", "UIDL"
                    Dim show As Func(Of Integer, String) = Function(i) i & " " & If(cmd = "LIST", New FileInfo(files(i - 1)).Length.ToString(), Path.GetFileNameWithoutExtension(files(i - 1)))
                    If numbered Then
                        w.WriteLine("+OK " & show(n))
                    Else
                        w.WriteLine("+OK")
                        For Each i As Integer In Kept(files, deleted)
                            w.WriteLine(show(i))
                        Next
                        w.WriteLine(".")
                    End If
                Case "RETR"
                    If Not numbered Then
                        w.WriteLine("-ERR Message number required")
                        Continue Do
                    End If
                    w.WriteLine("+OK")
                    Dim text As String = File.ReadAllText(files(n - 1), Raw)
                    If text.EndsWith(vbCrLf) Then text = text.Substring(0, text.Length - 2)
                    For Each l As String In text.Split({vbCrLf}, StringSplitOptions.None)
                        w.WriteLine(If(l.StartsWith("."), "." & l, l))
                    Next
                    w.WriteLine(".")
                Case "DELE"
                    If Not numbered Then
                        w.WriteLine("-ERR Message number required")
                        Continue Do
                    End If
                    deleted.Add(n)
                    w.WriteLine("+OK Deleted")
                Case "RSET"
                    deleted.Clear()
                    w.WriteLine("+OK")
                Case "NOOP"
                    w.WriteLine("+OK")
                Case "QUIT"
                    ' Deleted messages go only at the end of a session that says QUIT.
                    If files IsNot Nothing Then
                        For Each i As Integer In deleted
                            File.Delete(files(i - 1))
                        Next
                    End If
                    w.WriteLine("+OK Bye")
                    Exit Sub
                Case Else
                    w.WriteLine("-ERR Unknown command")
            End Select
        Loop
    End Sub

    Private Function Kept(ByVal files As List(Of String), ByVal deleted As HashSet(Of Integer)) As List(Of Integer)
        Return Enumerable.Range(1, files.Count).Where(Function(i) Not deleted.Contains(i)).ToList()
    End Function

End Module
