Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Stand-in for the callsign services QRZxml, HamQTHxml, HamQTHadif, HamCall, QRZ.ru and QRZCQ and
''' for eQSL's file server, on one loopback port. It answers "/host/path?query" (from the browser
''' engine stand-in) and "http://host/path?query" (as a proxy) from the users and calls in calls.txt,
''' in the formats that LookupMaster reads: logins hand out session keys, and a wrong password, an
''' unknown call and a key it did not issue get each service's error.
''' </summary>
Public Class Server
    Private ReadOnly folder As String
    Private ReadOnly users As New List(Of String())
    Private ReadOnly calls As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
    ' Issued session key -> the user row it was issued to.
    Private ReadOnly sessions As New Dictionary(Of String, String())

    ''' <summary>Serves on 127.0.0.1 at the port in the LOOKUP_PORT setting (8077 when unset).</summary>
    Public Shared Sub Main()
        Dim port = CInt(If(Environment.GetEnvironmentVariable("LOOKUP_PORT"), "8077"))
        Call New Server(AppDomain.CurrentDomain.BaseDirectory).Start(port)
        Console.WriteLine("Lookup services on 127.0.0.1:" & port)
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Sub New(folder As String)
        Me.folder = folder
        For Each line In File.ReadAllLines(Path.Combine(folder, "calls.txt"))
            Dim fields = line.Split(ControlChars.Tab)
            If fields(0) = "user" Then
                users.Add(fields)
            ElseIf fields(0) = "call" Then
                calls(fields(1)) = fields.Skip(2).ToDictionary(Function(f) f.Substring(0, f.IndexOf("="c)), Function(f) f.Substring(f.IndexOf("="c) + 1))
            End If
        Next
    End Sub

    Public Sub Start(port As Integer)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim accept As New Thread(Sub()
                                     Do
                                         Dim client = listener.AcceptTcpClient()
                                         ThreadPool.QueueUserWorkItem(Sub() Serve(client))
                                     Loop
                                 End Sub) With {.IsBackground = True}
        accept.Start()
    End Sub

    ''' <summary>
    ''' Only the request line and headers are read, so any request body is ignored, and each
    ''' connection answers one request and then closes. This differs from an HTTP/1.1 server, which
    ''' keeps the connection open for further requests.
    ''' </summary>
    Private Sub Serve(client As TcpClient)
        Using client
            Dim stream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Dim target = reader.ReadLine().Split(" "c)(1)
            Do Until String.IsNullOrEmpty(reader.ReadLine())
            Loop
            target = If(target.StartsWith("http://"), target.Substring(7), target.TrimStart("/"c))
            Dim status = 200
            Dim body = Encoding.UTF8.GetBytes(Answer(target, status))
            Dim head = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & If(status = 200, " OK", " Not Found") & vbCrLf &
                "Content-Type: text/plain; charset=utf-8" & vbCrLf & "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
            stream.Write(head, 0, head.Length)
            stream.Write(body, 0, body.Length)
        End Using
    End Sub

    ''' <summary>The reply to "host/path?query"; status becomes 404 for what is not found.</summary>
    Public Function Answer(target As String, ByRef status As Integer) As String
        Dim q = target.IndexOf("?"c)
        Dim query As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        If q >= 0 Then
            For Each pair In target.Substring(q + 1).Split("&"c, ";"c)
                Dim i = pair.IndexOf("="c)
                If i > 0 Then query(Uri.UnescapeDataString(pair.Substring(0, i)).Trim()) = Uri.UnescapeDataString(pair.Substring(i + 1)).Trim()
            Next
            target = target.Substring(0, q)
        End If
        SyncLock sessions
            ' Host and path are matched case-sensitively here, so "XMLDATA.QRZ.COM/xml/" gets a
            ' 404, although HTTP treats host names without regard to case.
            Select Case target
                Case "xmldata.qrz.com/xml/", "xmldata.qrz.com/xml/current/" : Return Qrz(query)
                Case "hamqth.com/xml.php" : Return HamQthXml(query)
                Case "hamqth.com/adif.php" : Return HamQthAdif(query)
                Case "hamcall.net/call" : Return HamCall(query)
                Case "api.qrz.ru/login", "api.qrz.ru/callsign"
                    Dim reply = QrzRu(query)
                    If reply IsNot Nothing Then Return reply
                Case "ssl.qrzcq.com/xml" : Return QrzCq(query)
                Case "www.eqsl.cc/qslcard/DownloadedFiles/AGMemberListDated.txt"
                    Return File.ReadAllText(Path.Combine(folder, "AGMemberListDated.txt"))
            End Select
        End SyncLock
        status = 404
        Return "HTTP 404 Not Found"
    End Function

    ''' <summary>The user row of this service, name and password, or Nothing.</summary>
    Private Function LogIn(service As String, name As String, password As String) As String()
        Return users.FirstOrDefault(Function(u) u(1) = service AndAlso u(2) = name AndAlso u(3) = password)
    End Function

    Private Function NewKey(user As String()) As String
        Dim key = Guid.NewGuid().ToString("N")
        ' Keys issued here are kept for the life of the process and never expire, unlike QRZ.com
        ' and HamQTH sessions, which do time out. So a timeout or "does not exist" error comes
        ' here only for a key this server did not issue, or one issued for another service.
        sessions(key) = user
        Return key
    End Function

    ''' <summary>The user row that the key was issued to for this service, or Nothing.</summary>
    Private Function Session(service As String, key As String) As String()
        Dim user As String() = Nothing
        Return If(sessions.TryGetValue(key, user) AndAlso user(1) = service, user, Nothing)
    End Function

    Private Function Record(callsign As String) As Dictionary(Of String, String)
        Dim r As Dictionary(Of String, String) = Nothing
        Return If(calls.TryGetValue(callsign, r), r, Nothing)
    End Function

    ''' <summary>The value under the name in a query or a call's record, or "".</summary>
    Private Shared Function Field(r As Dictionary(Of String, String), name As String) As String
        Dim value As String = Nothing
        Return If(r.TryGetValue(name, value), value, "")
    End Function

    ''' <summary>An XML element, left out when the value is empty.</summary>
    Private Shared Function Tag(name As String, value As String) As String
        Return If(value = "", "", "<" & name & ">" & value & "</" & name & ">" & vbLf)
    End Function

    Private Shared Function Flag(r As Dictionary(Of String, String), name As String, yes As String, no As String) As String
        Return If(Field(r, name) = "Y", yes, no)
    End Function

    Private Function Qrz(query As Dictionary(Of String, String)) As String
        Dim head = "<?xml version=""1.0"" encoding=""utf-8"" ?>" & vbLf & "<QRZDatabase version=""1.34"">" & vbLf
        Dim user As String()
        If query.ContainsKey("username") Then
            user = LogIn("QRZxml", Field(query, "username"), Field(query, "password"))
            If user Is Nothing Then Return head & "<Session><Error>Username/password incorrect</Error></Session>" & vbLf & "</QRZDatabase>"
            Return head & "<Session><Key>" & NewKey(user) & "</Key><SubExp>" & user(4) & "</SubExp></Session>" & vbLf & "</QRZDatabase>"
        End If
        Dim key = Field(query, "s")
        user = Session("QRZxml", key)
        If user Is Nothing Then Return head & "<Session><Error>Session Timeout</Error></Session>" & vbLf & "</QRZDatabase>"
        Dim sessionBlock = "<Session><Key>" & key & "</Key><SubExp>" & user(4) & "</SubExp></Session>" & vbLf & "</QRZDatabase>"
        Dim callsign = Field(query, "callsign")
        Dim r = Record(callsign)
        If r Is Nothing Then Return head & "<Session><Error>Not found: " & callsign & "</Error><Key>" & key & "</Key></Session>" & vbLf & "</QRZDatabase>"
        Return head & "<Callsign>" & vbLf & Tag("call", LCase(callsign)) & Tag("nickname", Field(r, "nickname")) &
            Tag("fname", Field(r, "fname")) & Tag("name", Field(r, "name")) & Tag("addr1", Field(r, "addr1")) &
            Tag("addr2", Field(r, "addr2")) & Tag("state", Field(r, "state")) & Tag("zip", Field(r, "zip")) &
            Tag("county", Field(r, "county")) & Tag("dxcc", Field(r, "dxcc")) & Tag("land", Field(r, "country")) &
            Tag("grid", Field(r, "grid")) & Tag("iota", Field(r, "iota")) & Tag("mqsl", Flag(r, "qsl", "1", "0")) &
            Tag("lotw", Flag(r, "lotw", "1", "0")) & Tag("eqsl", Flag(r, "eqsl", "1", "0")) &
            Tag("bio", Flag(r, "bio", "1342", "0")) & Tag("qslmgr", Field(r, "qslmgr")) & "</Callsign>" & vbLf & sessionBlock
    End Function

    Private Function HamQthXml(query As Dictionary(Of String, String)) As String
        Dim head = "<?xml version=""1.0""?>" & vbLf & "<HamQTH version=""2.8"">" & vbLf
        Dim tail = "</HamQTH>" & vbLf
        If query.ContainsKey("u") Then
            Dim user = LogIn("HamQTHxml", Field(query, "u"), Field(query, "p"))
            If user Is Nothing Then Return head & "<session>" & vbLf & " <error>Wrong user name or password</error>" & vbLf & "</session>" & vbLf & tail
            Return head & "<session>" & vbLf & " <session_id>" & NewKey(user) & "</session_id>" & vbLf & "</session>" & vbLf & tail
        End If
        Dim key = Field(query, "id")
        If Session("HamQTHxml", key) Is Nothing Then Return head & "<session>" & vbLf & " <error>Session does not exist or expired</error>" & vbLf & "</session>" & vbLf & tail
        Dim callsign = Field(query, "callsign")
        Dim r = Record(callsign)
        If r Is Nothing Then Return head & "<session>" & vbLf & " <error>Callsign not found</error>" & vbLf & " <session_id>" & key & "</session_id>" & vbLf & "</session>" & vbLf & tail
        Dim us = Field(r, "country") = "United States"
        Return head & "<search>" & vbLf & Tag("callsign", LCase(callsign)) &
            Tag("nick", If(Field(r, "nickname") <> "", Field(r, "nickname"), Field(r, "fname"))) & Tag("qth", Field(r, "addr2")) &
            Tag("country", Field(r, "country")) & Tag("district", Field(r, "district")) &
            Tag("us_state", If(us, Field(r, "state"), "")) & Tag("us_county", If(us, Field(r, "county"), "")) &
            Tag("dok", Field(r, "dok")) & Tag("grid", Field(r, "grid")) & Tag("iota", Field(r, "iota")) &
            Tag("qsl", Flag(r, "qsl", "Y", "N")) & Tag("lotw", Flag(r, "lotw", "Y", "N")) & Tag("eqsl", Flag(r, "eqsl", "Y", "N")) &
            Tag("adr_name", Trim(Field(r, "fname") & " " & Field(r, "name"))) & Tag("adr_street1", Field(r, "addr1")) &
            Tag("adr_city", Field(r, "addr2")) & Tag("adr_zip", Field(r, "zip")) & "</search>" & vbLf & tail
    End Function

    ''' <summary>An ADIF field, "&lt;NAME:length&gt;value ", left out when the value is empty.</summary>
    Private Shared Function Adif(name As String, value As String) As String
        Return If(value = "", "", "<" & name & ":" & Len(value) & ">" & value & " ")
    End Function

    Private Function HamQthAdif(query As Dictionary(Of String, String)) As String
        If LogIn("HamQTHadif", Field(query, "u"), Field(query, "p")) Is Nothing Then Return "Wrong user name or password"
        Dim callsign = Field(query, "callsign")
        Dim r = Record(callsign)
        If r Is Nothing Then Return "Callsign not found"
        Dim lines = {Trim(Field(r, "fname") & " " & Field(r, "name")), Field(r, "addr1"),
                     Trim(Field(r, "addr2") & " " & Field(r, "state") & " " & Field(r, "zip"))}
        Dim state = Field(r, "state")
        Return Adif("CALL", UCase(callsign)) & Adif("NICKNAME", If(Field(r, "nickname") <> "", Field(r, "nickname"), Field(r, "fname"))) &
            Adif("COUNTRY", Field(r, "country")) & Adif("STATE", If(Len(state) = 2, state, "")) & Adif("CNTY", Field(r, "county")) &
            Adif("QTH", Field(r, "addr2")) & Adif("GRIDSQUARE", Field(r, "grid")) & Adif("IOTA", Field(r, "iota")) &
            Adif("QSL", Flag(r, "qsl", "Y", "")) & Adif("LOTW", Flag(r, "lotw", "Y", "")) & Adif("EQSL", Flag(r, "eqsl", "Y", "")) &
            Adif("ADDRESS", String.Join(",", lines.Where(Function(l) l <> ""))) & "<EOR>"
    End Function

    ''' <summary>
    ''' HamCall's raw reply: each field follows its marker character, and every marker from 181 to
    ''' 218 is written, so each field ends at the next one; the IOTA reference after 218 comes last.
    ''' </summary>
    Private Function HamCall(query As Dictionary(Of String, String)) As String
        If LogIn("HamCall", Field(query, "username"), Field(query, "password")) Is Nothing Then Return "ERROR: login incorrect or expired"
        Dim r = Record(Field(query, "callsign"))
        If r Is Nothing Then Return "NOT FOUND"
        Dim us = Field(r, "country") = "United States"
        Dim values As New Dictionary(Of Integer, String) From {
            {184, Field(r, "fname")}, {186, Trim(Field(r, "fname") & " " & Field(r, "name"))},
            {189, If(us, "USA", UCase(Field(r, "country")))}, {191, Field(r, "addr2")},
            {192, If(us, Field(r, "state"), Field(r, "addr2"))}, {198, Field(r, "county")}, {202, Field(r, "grid")},
            {204, Field(r, "othercall")}, {208, Field(r, "qslmgr")}, {218, Field(r, "iota")}}
        Dim reply As New StringBuilder(UCase(Field(query, "callsign")))
        For code = 181 To 218
            reply.Append(ChrW(code)).Append(If(values.ContainsKey(code), values(code), ""))
        Next
        Return reply.ToString()
    End Function

    ''' <summary>QRZ.ru: Nothing for an unknown call, which is answered with HTTP 404.</summary>
    Private Function QrzRu(query As Dictionary(Of String, String)) As String
        Dim head = "<?xml version=""1.0"" encoding=""utf-8"" ?>" & vbLf & "<QRZDatabase version=""1.0"">" & vbLf
        Dim tail = "</QRZDatabase>" & vbLf
        If query.ContainsKey("u") Then
            Dim user = LogIn("QRZRUxml", Field(query, "u"), Field(query, "p"))
            If user Is Nothing Then Return head & "<Session><error>Wrong username or password</error></Session>" & vbLf & tail
            Return head & "<Session><session_id>" & NewKey(user) & "</session_id></Session>" & vbLf & tail
        End If
        If Session("QRZRUxml", Field(query, "id")) Is Nothing Then Return head & "<Session><error>Session does not exist</error></Session>" & vbLf & tail
        Dim callsign = Field(query, "callsign")
        Dim r = Record(callsign)
        If r Is Nothing Then Return Nothing
        Return head & "<Callsign>" & vbLf & Tag("call", UCase(callsign)) & " " & Tag("name", Trim(Field(r, "fname") & " " & Field(r, "name"))) &
            Tag("ename", Field(r, "ename")) & Tag("country_id", Field(r, "country_id")) &
            Tag("state", Field(r, "state")) & Tag("qthloc", Field(r, "grid")) & Tag("is_mailqsl", Flag(r, "qsl", "Y", "N")) &
            Tag("is_lotw", Flag(r, "lotw", "Y", "N")) & Tag("is_eqsl", Flag(r, "eqsl", "Y", "N")) &
            Tag("othercall", Field(r, "othercall")) & "</Callsign>" & vbLf & tail
    End Function

    Private Function QrzCq(query As Dictionary(Of String, String)) As String
        Dim head = "<?xml version=""1.0"" encoding=""utf-8"" ?>" & vbLf & "<QRZCQDatabase version=""1.0"">" & vbLf
        Dim tail = "</QRZCQDatabase>" & vbLf
        Dim user As String()
        If query.ContainsKey("username") Then
            user = LogIn("QRZCQxml", Field(query, "username"), Field(query, "password"))
            If user Is Nothing Then Return head & "<Session><Error>Password Incorrect</Error></Session>" & vbLf & tail
            Return head & "<Session><Key>" & NewKey(user) & "</Key><SubExp>" & user(4) & "</SubExp></Session>" & vbLf & tail
        End If
        Dim key = Field(query, "s")
        user = Session("QRZCQxml", key)
        If user Is Nothing Then Return head & "<Session><Error>Session Timeout</Error></Session>" & vbLf & tail
        Dim callsign = Field(query, "callsign")
        Dim r = Record(callsign)
        If r Is Nothing Then Return head & "<Session><Error>Not found: " & callsign & "</Error></Session>" & vbLf & tail
        Return head & "<Callsign>" & vbLf & Tag("call", UCase(callsign)) & Tag("name", Trim(Field(r, "fname") & " " & Field(r, "name"))) &
            Tag("city", Field(r, "addr2")) & Tag("country", Field(r, "country")) & Tag("dxcc", Field(r, "dxcc")) &
            Tag("state", Field(r, "state")) & Tag("county", Field(r, "county")) & Tag("locator", Field(r, "grid")) &
            Tag("mqsl", Flag(r, "qsl", "1", "0")) & Tag("bqsl", Flag(r, "qsl", "1", "0")) & Tag("lotw", Flag(r, "lotw", "1", "0")) &
            Tag("eqsl", Flag(r, "eqsl", "1", "0")) & "</Callsign>" & vbLf &
            "<Session><Key>" & key & "</Key><SubExp>" & user(4) & "</SubExp></Session>" & vbLf & tail
    End Function
End Class
