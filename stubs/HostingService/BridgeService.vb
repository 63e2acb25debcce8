' Stand-in for the vendor's web service (the bridge.* addresses of GALLETO): web sites of customer accounts and
' trial hosting. A plain HTTP listener on this machine; the program's default proxy setting sends the calls to it.

Public Class BridgeService

    Private m_listener As TcpListener
    ''' <summary>
    ''' Accounts here exist only as added through AddWebsite and are kept in memory under
    ''' "serial/key", whereas the real service answers from the vendor's customer records.
    ''' </summary>
    Private m_accounts As New Dictionary(Of String, List(Of String()))
    Private m_codes As New Dictionary(Of String, String)
    Private m_subdomains As New List(Of String)
    Public MailFolder As String = Path.Combine(Path.GetTempPath(), "HostingService")

    'listens where the default proxy sends the bridge addresses; Nothing when it does not point at this machine
    Public Shared Function Start() As BridgeService
        Dim p As Uri = WebRequest.DefaultWebProxy.GetProxy(New Uri("http://bridge.example/"))
        If Not p.IsLoopback Then Return Nothing
        Dim s As New BridgeService
        s.m_listener = New TcpListener(IPAddress.Loopback, p.Port)
        s.m_listener.Start()
        Dim t As New Thread(AddressOf s.Run)
        t.IsBackground = True
        t.Start()
        Return s
    End Function

    Public Sub [Stop]()
        m_listener.Stop()
    End Sub

    'a web site hosted for the customer with this serial number and activation key
    Public Sub AddWebsite(ByVal serial As String, ByVal key As String, ByVal domain As String, ByVal username As String, ByVal password As String, ByVal host As String, ByVal folder As String)
        If Not m_accounts.ContainsKey(serial & "/" & key) Then m_accounts(serial & "/" & key) = New List(Of String())
        m_accounts(serial & "/" & key).Add(New String() {domain, username, password, host, folder, Now.ToString("dd-MM-yyyy HH:mm:ss")})
    End Sub

    Private Sub Run()
        Try
            Do
                Dim c As TcpClient = m_listener.AcceptTcpClient()
                SyncLock Me
                    Try
                        Answer(c)
                    Catch ex As Exception
                        c.Close()
                    End Try
                End SyncLock
            Loop
        Catch ex As SocketException
        End Try
    End Sub

    Private Sub Answer(ByVal c As TcpClient)
        Dim r As New StreamReader(c.GetStream(), Encoding.UTF8)
        Dim line As String = r.ReadLine(), length As Integer = 0, h As String = r.ReadLine()
        While h <> ""
            If h.ToLower.StartsWith("content-length:") Then length = CInt(h.Substring(15))
            If h.ToLower = "expect: 100-continue" Then c.GetStream().Write(Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf), 0, 25)
            h = r.ReadLine()
        End While
        Dim body(length - 1) As Char
        If length > 0 Then r.ReadBlock(body, 0, length)
        Dim target As String = line.Split(" "c)(1)
        If Not target.StartsWith("/") Then target = New Uri(target).AbsolutePath
        Dim a As String() = target.TrimStart("/"c).Split("/"c)
        Dim reply As String
        If a.Length = 6 AndAlso a(2) = "getAccountWebsites" Then
            reply = Websites(a(4) & "/" & a(5))
        ElseIf a.Length = 4 AndAlso a(2) = "requesthostingtrial" Then
            reply = RequestTrial(ParseForm(New String(body)))
        ElseIf a.Length = 5 AndAlso a(2) = "activatehostingtrial" Then
            reply = ActivateTrial(a(4))
        Else
            reply = Refuse("Unknown request.")
        End If
        Dim b As Byte() = Encoding.UTF8.GetBytes(reply)
        Dim head As Byte() = Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Type: application/json" & vbCrLf & "Content-Length: " & b.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        c.GetStream().Write(head, 0, head.Length)
        c.GetStream().Write(b, 0, b.Length)
        c.Close()
    End Sub

    Private Function Websites(ByVal account As String) As String
        If Not m_accounts.ContainsKey(account) Then Return Refuse("Unknown serial number or activation key.")
        Dim j As String = "{" & vbLf & "    ""success"": true"
        For Each s As String() In m_accounts(account)
            j &= "," & vbLf & Site(s(0), "", s(1), s(2), s(3), s(4), s(5))
        Next
        Return j & vbLf & "}" & vbLf
    End Function

    Private Function RequestTrial(ByVal info As Dictionary(Of String, String)) As String
        Dim email As String = If(info.ContainsKey("info[email]"), info("info[email]"), "")
        Dim subdomain As String = If(info.ContainsKey("info[subdomain]"), info("info[subdomain]").ToLower, "")
        If Not email Like "?*@?*.?*" Then Return Refuse("Invalid e-mail address.")
        If subdomain = "" OrElse subdomain Like "*[!a-z0-9-]*" Then Return Refuse("Invalid sub-domain.")
        If m_subdomains.Contains(subdomain) Then Return Refuse("This sub-domain is already taken.")
        ' Taken sub-domains and pending codes are remembered only while this listener's object
        ' lives.
        m_subdomains.Add(subdomain)
        Dim code As String = Guid.NewGuid().ToString("N").Substring(0, 10)
        m_codes(code) = subdomain
        'the code goes to the customer by e-mail
        Directory.CreateDirectory(MailFolder)
        File.WriteAllText(Path.Combine(MailFolder, email & ".txt"), "Your trial hosting activation code: " & code & vbLf)
        Return "{" & vbLf & "    ""success"": true," & vbLf & "    ""message"": " & Quote("The activation code was sent to " & email & ".") & vbLf & "}" & vbLf
    End Function

    Private Function ActivateTrial(ByVal code As String) As String
        If Not m_codes.ContainsKey(code) Then Return Refuse("Unknown activation code.")
        Dim subdomain As String = m_codes(code)
        m_codes.Remove(code)
        Return "{" & vbLf & "    ""success"": true," & vbLf & Site(subdomain, subdomain, subdomain, Guid.NewGuid().ToString("N").Substring(0, 8), "ftp.sites.example", "/www", Now.ToString("dd-MM-yyyy HH:mm:ss")) & vbLf & "}" & vbLf
    End Function

    Private Function Site(ByVal domain As String, ByVal subdomain As String, ByVal username As String, ByVal password As String, ByVal host As String, ByVal folder As String, ByVal created As String) As String
        Dim j As String = "    " & Quote(domain) & ": {" & vbLf
        If subdomain <> "" Then j &= "        ""subdomain"": " & Quote(subdomain) & "," & vbLf
        Return j & "        ""username"": " & Quote(username) & "," & vbLf & "        ""password"": " & Quote(password) & "," & vbLf & _
            "        ""host"": " & Quote(host) & "," & vbLf & "        ""folder"": " & Quote(folder) & "," & vbLf & _
            "        ""created_date"": " & Quote(created) & vbLf & "    }"
    End Function

    Private Function Refuse(ByVal message As String) As String
        Return "{" & vbLf & "    ""success"": false," & vbLf & "    ""message"": " & Quote(message) & vbLf & "}" & vbLf
    End Function

    'JSON text as the service writes it: / escaped, other than ASCII as \u
    Private Function Quote(ByVal s As String) As String
        Dim b As New StringBuilder("""")
        For Each ch As Char In s
            If ch = "\"c Or ch = """"c Or ch = "/"c Then
                b.Append("\" & ch)
            ElseIf AscW(ch) > 126 Then
                b.Append("\u" & AscW(ch).ToString("x4"))
            Else
                b.Append(ch)
            End If
        Next
        Return b.Append("""").ToString()
    End Function

    Private Function ParseForm(ByVal body As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        For Each p As String In body.Split("&"c)
            If p.Contains("=") Then d(Uri.UnescapeDataString(p.Substring(0, p.IndexOf("=")))) = Uri.UnescapeDataString(p.Substring(p.IndexOf("=") + 1).Replace("+", " "))
        Next
        Return d
    End Function

End Class
