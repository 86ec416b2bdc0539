' Stand-in for the servers that MyLog talks to when Online is on, for a machine that cannot reach
' them. start.sh maps their names to this machine and starts it. On ports 80 and 443 (HTTPS) it
' answers station.example (internet check), myqsl.id (callsign page), www.qsl.net (the QRZ XML
' account), xmldata.qrz.com (QRZ XML login and lookup), robot.hrdlog.net, clublog.org, www.eQSL.cc
' and logbook.qrz.com (uploads); on port 587 smtp.gmail.com (STARTTLS, login, mail). Accounts and
' stations come from accounts.txt; what the services receive is stored in the store folder.
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Module StandIn
    Dim accounts As New List(Of String())
    Dim store As String
    Dim certificate As X509Certificate2
    Dim sessions As New HashSet(Of String)
    Dim logid As Integer

    ''' <summary>Arguments: the accounts file, the server certificate (.pfx) and the store folder.</summary>
    Sub Main(ByVal args() As String)
        For Each line As String In File.ReadAllLines(args(0))
            If line.Trim() <> "" AndAlso Not line.StartsWith("#") Then accounts.Add(line.Split("|"c))
        Next
        certificate = New X509Certificate2(args(1), "")
        store = args(2)
        Serve(80, False, AddressOf Http)
        Serve(443, True, AddressOf Http)
        Serve(587, False, AddressOf Smtp)
        Console.WriteLine("Online stand-in ready")
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Private Class Connection
        Public Client As TcpClient
        Public Tls As Boolean
        Public Handler As Action(Of Stream)

        Public Sub Run(ByVal state As Object)
            Try
                Using Client
                    Dim s As Stream = Client.GetStream()
                    If Tls Then s = Secure(s)
                    Handler(s)
                End Using
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
        End Sub
    End Class

    Private Sub Serve(ByVal port As Integer, ByVal tls As Boolean, ByVal handler As Action(Of Stream))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim accept As New Thread(Sub()
                                     While True
                                         Dim c As New Connection With {.Client = listener.AcceptTcpClient(), .Tls = tls, .Handler = handler}
                                         ThreadPool.QueueUserWorkItem(AddressOf c.Run)
                                     End While
                                 End Sub)
        accept.Start()
    End Sub

    Private Function Secure(ByVal s As Stream) As Stream
        Dim ssl As New SslStream(s)
        ssl.AuthenticateAsServer(certificate)
        Return ssl
    End Function

    Private Function ReadLine(ByVal s As Stream) As String
        Dim bytes As New List(Of Byte)
        Do
            Dim b As Integer = s.ReadByte()
            If b < 0 And bytes.Count = 0 Then Return Nothing
            If b < 0 Or b = 10 Then Exit Do
            If b <> 13 Then bytes.Add(CByte(b))
        Loop
        Return Encoding.UTF8.GetString(bytes.ToArray())
    End Function

    Private Sub Write(ByVal s As Stream, ByVal text As String)
        Dim bytes() As Byte = Encoding.UTF8.GetBytes(text & vbCrLf)
        s.Write(bytes, 0, bytes.Length)
    End Sub

    Private Function Account(ByVal kind As String, ParamArray values() As String) As String()
        For Each a As String() In accounts
            If a(0) = kind AndAlso a.Length > values.Length AndAlso Enumerable.Range(0, values.Length).All(Function(i) a(i + 1) = values(i)) Then Return a
        Next
        Return Nothing
    End Function

    Private Function Fields(ByVal text As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For Each pair As String In text.Split({"&"c, ";"c}, StringSplitOptions.RemoveEmptyEntries)
            Dim p As Integer = pair.IndexOf("=")
            If p > 0 Then result(Uri.UnescapeDataString(pair.Substring(0, p))) = Uri.UnescapeDataString(pair.Substring(p + 1).Replace("+", " "))
        Next
        Return result
    End Function

    Private Function Field(ByVal f As Dictionary(Of String, String), ByVal name As String) As String
        Return If(f.ContainsKey(name), f(name), "")
    End Function

    Private Sub Keep(ByVal service As String, ByVal owner As String, ByVal adif As String)
        Dim folder As String = Path.Combine(store, service)
        Directory.CreateDirectory(folder)
        SyncLock accounts
            File.AppendAllText(Path.Combine(folder, owner.Replace("@", "_at_") & ".adi"), adif & vbLf)
        End SyncLock
    End Sub

    Private Sub Http(ByVal s As Stream)
        Dim request() As String = ReadLine(s).Split(" "c)
        Dim host As String = ""
        Dim length As Integer = 0
        Do
            Dim header As String = ReadLine(s)
            If header Is Nothing OrElse header = "" Then Exit Do
            Dim colon As Integer = header.IndexOf(":")
            Dim name As String = header.Substring(0, colon).Trim().ToLower()
            If name = "host" Then host = header.Substring(colon + 1).Trim().Split(":"c)(0).ToLower()
            ' Only a Content-Length body is read here. A chunked request body is not decoded,
            ' whereas an HTTP/1.1 server has to accept one.
            If name = "content-length" Then length = CInt(header.Substring(colon + 1))
        Loop
        Dim body(length - 1) As Byte
        Dim read As Integer = 0
        While read < length
            read += s.Read(body, read, length - read)
        End While
        Dim target As String = request(1)
        Dim query As String = If(target.Contains("?"), target.Substring(target.IndexOf("?") + 1), "")
        Dim path As String = If(target.Contains("?"), target.Substring(0, target.IndexOf("?")), target)
        Dim status As Integer = 200
        Dim answer As String = Route(host, path, Fields(query & "&" & Encoding.UTF8.GetString(body)), status)
        If answer Is Nothing Then
            status = 404
            answer = "Not Found"
        End If
        Dim bytes() As Byte = Encoding.UTF8.GetBytes(answer)
        ' Every status other than 200 gets the reason text "Error", for example "404 Error" or
        ' "403 Error", rather than the standard phrases. Each connection also serves one request
        ' and then closes.
        Write(s, "HTTP/1.1 " & status & If(status = 200, " OK", " Error") & vbCrLf & "Content-Type: text/html; charset=utf-8" & vbCrLf &
              "Content-Length: " & bytes.Length & vbCrLf & "Connection: close" & vbCrLf)
        s.Write(bytes, 0, bytes.Length)
        s.Flush()
        Console.WriteLine(host & path & " " & status)
    End Sub

    Private Function Route(ByVal host As String, ByVal path As String, ByVal f As Dictionary(Of String, String), ByRef status As Integer) As String
        Select Case host
            Case "station.example"
                Return "<html><body>Online " & Date.UtcNow.ToString("u") & "</body></html>"
            Case "myqsl.id"
                If Not path.StartsWith("/callsign/") Then Return Nothing
                Dim st() As String = Account("station", path.Substring(10).ToUpper())
                If st Is Nothing OrElse st(8) = "" Then Return "<html><body><h1>Callsign tidak ditemukan</h1></body></html>"
                Return "<html><body><h1>" & st(1) & "</h1>" & vbCrLf &
                       "<div class=""title-meta"">Nama Pemilik <i>(Full name)</i> :</div>" & vbCrLf & "<div class=""meta-details""> <b>" & st(8) & "</b></div>" & vbCrLf &
                       "<div class=""title-meta"">Provinsi <i>(Province)</i> :</div>" & vbCrLf & "<div class=""meta-details""> <b>" & st(5) & "</b></div></body></html>"
            Case "www.qsl.net"
                If path <> "/solsadex/qrz.txt" Then Return Nothing
                Dim a() As String = accounts.First(Function(x) x(0) = "qrzxml")
                Return "<user>" & a(1) & "</user>" & vbLf & "<pass>" & a(2) & "</pass>" & vbLf
            Case "xmldata.qrz.com"
                Return QrzXml(f)
            Case "robot.hrdlog.net"
                If path <> "/NewEntry.aspx" Then Return Nothing
                If Account("hrdlog", Field(f, "Callsign"), Field(f, "Code")) Is Nothing Then Return "<NewEntryResponse><error>Invalid callsign or upload code</error></NewEntryResponse>"
                Keep("hrdlog", Field(f, "Callsign"), Field(f, "ADIFData"))
                Return "<NewEntryResponse><insert>1</insert></NewEntryResponse>"
            Case "clublog.org"
                If path <> "/realtime.php" Then Return Nothing
                If Account("clublog", Field(f, "email"), Field(f, "password"), Field(f, "api")) Is Nothing Then
                    status = 403
                    Return "Invalid login"
                End If
                Keep("clublog", Field(f, "callsign"), Field(f, "adif"))
                Return "OK"
            Case "www.eqsl.cc"
                If path.ToLower() <> "/qslcard/importadif.cfm" Then Return Nothing
                If Account("eqsl", Field(f, "EQSL_USER"), Field(f, "EQSL_PSWD")) Is Nothing Then Return "<HTML><BODY>Error: No match on eQSL_User/eQSL_Pswd</BODY></HTML>"
                Keep("eqsl", Field(f, "EQSL_USER"), Field(f, "ADIFData"))
                Return "<HTML><BODY>Result: 1 out of 1 records added<BR></BODY></HTML>"
            Case "logbook.qrz.com"
                If path <> "/api" Then Return Nothing
                If Account("qrzlog", Field(f, "KEY")) Is Nothing Then Return "RESULT=FAIL&REASON=invalid api key"
                If Field(f, "ACTION") <> "INSERT" Then Return "RESULT=FAIL&REASON=invalid action"
                Keep("qrzlog", Field(f, "KEY"), Field(f, "ADIF"))
                Return "RESULT=OK&LOGID=" & Interlocked.Increment(logid) & "&COUNT=1"
        End Select
        Return Nothing
    End Function

    Private Function QrzXml(ByVal f As Dictionary(Of String, String)) As String
        Dim xml As String = "<?xml version=""1.0"" encoding=""utf-8"" ?>" & vbLf & "<QRZDatabase version=""1.34"">" & vbLf
        Dim key As String = Field(f, "s")
        If f.ContainsKey("username") Then
            If Account("qrzxml", Field(f, "username"), Field(f, "password")) Is Nothing Then
                Return xml & "<Session><Error>Username/password incorrect</Error></Session></QRZDatabase>"
            End If
            ' Keys are only ever added to sessions, never removed, so a key stays valid until the
            ' process stops. QRZ itself answers Session Timeout once a key expires.
            key = Guid.NewGuid().ToString("N")
            SyncLock sessions
                sessions.Add(key)
            End SyncLock
        ElseIf Not sessions.Contains(key) Then
            Return xml & "<Session><Error>Session Timeout</Error></Session></QRZDatabase>"
        ElseIf f.ContainsKey("callsign") Then
            Dim st() As String = Account("station", Field(f, "callsign").ToUpper())
            If st Is Nothing Then
                xml &= "<Session><Error>Not found: " & Field(f, "callsign").ToUpper() & "</Error><Key>" & key & "</Key></Session></QRZDatabase>"
                Return xml
            End If
            xml &= "<Callsign>" & vbLf & "<call>" & st(1) & "</call>" & vbLf & "<name_fmt>" & WebUtility.HtmlEncode(st(2)) & "</name_fmt>" & vbLf &
                   "<email>" & st(3) & "</email>" & vbLf & "<addr1>" & st(4) & "</addr1>" & vbLf & "<addr2>" & st(5) & "</addr2>" & vbLf &
                   "<zip>" & st(6) & "</zip>" & vbLf & "<country>" & st(7) & "</country>" & vbLf & "</Callsign>" & vbLf
        End If
        Return xml & "<Session><Key>" & key & "</Key><Count>1</Count><GMTime>" & Date.UtcNow.ToString("R") & "</GMTime></Session>" & vbLf & "</QRZDatabase>"
    End Function

    Private Function Decode(ByVal base64 As String) As String
        Return Encoding.UTF8.GetString(Convert.FromBase64String(base64))
    End Function

    Private Sub Smtp(ByVal s As Stream)
        Dim tls As Boolean = False
        Dim user As String = ""
        Dim recipients As New List(Of String)
        Write(s, "220 smtp.gmail.com ESMTP stand-in")
        Do
            Dim line As String = ReadLine(s)
            If line Is Nothing Then Exit Do
            Dim part() As String = line.Split(" "c)
            Select Case part(0).ToUpper()
                Case "EHLO", "HELO"
                    Write(s, "250-smtp.gmail.com" & vbCrLf & If(tls, "250-AUTH LOGIN PLAIN" & vbCrLf & "250 8BITMIME", "250 STARTTLS"))
                Case "STARTTLS"
                    Write(s, "220 2.0.0 Ready to start TLS")
                    s = Secure(s)
                    tls = True
                Case "AUTH"
                    If Not tls Then
                        Write(s, "530 5.7.0 Must issue a STARTTLS command first")
                    ElseIf part(1).ToUpper() = "PLAIN" Then
                        If part.Length < 3 Then Write(s, "334 ")
                        ' The PLAIN string is split on NUL, and only the user name at index 1 is
                        ' kept. Any password is accepted, unlike Gmail, which refuses wrong
                        ' credentials.
                        user = Decode(If(part.Length > 2, part(2), ReadLine(s))).Split(ChrW(0))(1)
                        Write(s, "235 2.7.0 Accepted")
                    Else
                        If part.Length > 2 Then
                            user = Decode(part(2))
                        Else
                            Write(s, "334 VXNlcm5hbWU6")
                            user = Decode(ReadLine(s))
                        End If
                        Write(s, "334 UGFzc3dvcmQ6")
                        ' The password line is read and thrown away, so AUTH LOGIN succeeds for
                        ' any password, unlike Gmail.
                        ReadLine(s)
                        Write(s, "235 2.7.0 Accepted")
                    End If
                Case "MAIL"
                    Write(s, If(user = "", "530 5.7.0 Authentication Required", "250 2.1.0 OK"))
                Case "RCPT"
                    ' A recipient is accepted without an earlier MAIL and without checking the
                    ' address. A real SMTP server answers RCPT before MAIL with a bad-sequence
                    ' error.
                    recipients.Add(line.Substring(line.IndexOf(":") + 1).Trim(" "c, "<"c, ">"c))
                    Write(s, "250 2.1.5 OK")
                Case "DATA"
                    Write(s, "354 Go ahead")
                    Dim message As New StringBuilder
                    Do
                        Dim data As String = ReadLine(s)
                        If data Is Nothing OrElse data = "." Then Exit Do
                        message.Append(If(data.StartsWith(".."), data.Substring(1), data)).Append(vbCrLf)
                    Loop
                    Dim folder As String = Path.Combine(store, "smtp")
                    Directory.CreateDirectory(folder)
                    File.WriteAllText(Path.Combine(folder, Date.UtcNow.ToString("yyyyMMddHHmmssfff") & "-" & recipients.First().Replace("@", "_at_") & ".eml"),
                                      "X-Login: " & user & vbCrLf & message.ToString())
                    recipients.Clear()
                    Write(s, "250 2.0.0 OK queued")
                Case "RSET", "NOOP"
                    recipients.Clear()
                    Write(s, "250 2.0.0 OK")
                Case "QUIT"
                    Write(s, "221 2.0.0 closing connection")
                    Exit Do
                Case Else
                    Write(s, "502 5.5.1 Unrecognized command")
            End Select
        Loop
    End Sub
End Module
