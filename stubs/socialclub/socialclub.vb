' STAND-IN for the crew-emblem web service that the program signs in to and uploads emblems to,
' which can't be had here. A console program: HTTPS on 127.0.0.1:443 (with the PFX given as its
' first argument) and HTTP on 127.0.0.1:80. Accounts and crews come from accounts.json beside it;
' sessions, emblems and crew colours are kept in memory while it runs.
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Web
Imports Newtonsoft.Json.Linq

''' <summary>
''' Each listener's thread accepts connections and serves each client on a background thread. Serve
''' reads requests in turn and runs Handle under StateLock, so sessions, tokens, emblems and crew
''' data change one request at a time. Handle answers the sign-in page and form first; a login must
''' carry a token from an earlier page, and each token is accepted once. Without a session cookie,
''' GETs redirect to sign-in and other methods get JSON status 0. Signed-in requests fall through
''' the emblem, crew and manage-page routes to a 404.
''' </summary>
Module socialclub

    Class Emblem
        Public Id As Integer
        Public Owner As String
        Public Svg As String
        Public PublishedTo As New HashSet(Of Integer)
    End Class

    Class Request
        Public Method As String
        Public Path As String
        Public Headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Public Body As String = ""
        Public ReadOnly Property Form As Specialized.NameValueCollection
            Get
                Return HttpUtility.ParseQueryString(Body)
            End Get
        End Property
    End Class

    Class Response
        Public Status As String = "200 OK"
        Public ContentType As String = "text/html; charset=utf-8"
        Public Headers As New List(Of String)
        Public Body As String = ""
    End Class

    Private Data As JObject
    Private ReadOnly Sessions As New Dictionary(Of String, String)
    Private ReadOnly Tokens As New HashSet(Of String)
    Private ReadOnly Emblems As New List(Of Emblem)
    Private NextEmblemId As Integer = 5000
    Private ReadOnly StateLock As New Object

    Sub Main(args As String())
        Data = JObject.Parse(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "accounts.json")))
        Listen(If(args.Length > 1, CInt(args(1)), 443), New X509Certificate2(args(0), ""))
        Listen(If(args.Length > 2, CInt(args(2)), 80), Nothing)
        Console.WriteLine("socialclub stand-in listening")
    End Sub

    Private Sub Listen(port As Integer, cert As X509Certificate2)
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Dim acceptor As New Threading.Thread(
            Sub()
                Do
                    Dim client As TcpClient = listener.AcceptTcpClient()
                    Dim worker As New Threading.Thread(Sub() Serve(client, cert)) With {.IsBackground = True}
                    worker.Start()
                Loop
            End Sub)
        acceptor.Start()
    End Sub

    ''' <summary>
    ''' Answers requests on one connection until the client closes it (keep-alive).
    ''' </summary>
    Private Sub Serve(client As TcpClient, cert As X509Certificate2)
        Try
            Using client
                Dim stream As Stream = client.GetStream()
                If cert IsNot Nothing Then
                    Dim ssl As New SslStream(stream)
                    ssl.AuthenticateAsServer(cert, False, System.Security.Authentication.SslProtocols.Tls12, False)
                    stream = ssl
                End If
                Do
                    Dim req As Request = ReadRequest(stream)
                    If req Is Nothing Then Exit Do
                    Dim res As Response
                    SyncLock StateLock
                        res = Handle(req)
                    End SyncLock
                    Console.WriteLine(req.Method & " " & req.Path & " " & res.Status)
                    Dim body As Byte() = Encoding.UTF8.GetBytes(res.Body)
                    Dim head As New StringBuilder("HTTP/1.1 " & res.Status & vbCrLf)
                    head.Append("Content-Type: " & res.ContentType & vbCrLf & "Content-Length: " & body.Length & vbCrLf)
                    For Each h As String In res.Headers
                        head.Append(h & vbCrLf)
                    Next
                    Dim headBytes As Byte() = Encoding.ASCII.GetBytes(head.Append(vbCrLf).ToString())
                    stream.Write(headBytes, 0, headBytes.Length)
                    stream.Write(body, 0, body.Length)
                    stream.Flush()
                Loop
            End Using
        Catch ex As Exception
            ' A dropped connection or failed handshake ends only this connection.
            If TypeOf ex IsNot IOException Then Console.Error.WriteLine(ex.ToString())
        End Try
    End Sub

    Private Function ReadRequest(stream As Stream) As Request
        Dim head As New List(Of Byte)
        Do
            Dim b As Integer = stream.ReadByte()
            If b < 0 Then Return Nothing
            head.Add(CByte(b))
        Loop Until head.Count >= 4 AndAlso head(head.Count - 1) = 10 AndAlso head(head.Count - 2) = 13 AndAlso head(head.Count - 3) = 10
        Dim lines As String() = Encoding.ASCII.GetString(head.ToArray()).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Dim req As New Request
        req.Method = lines(0).Split(" "c)(0)
        req.Path = lines(0).Split(" "c)(1).Split("?"c)(0)
        For Each line As String In lines.Skip(1)
            req.Headers(line.Split(":"c)(0).Trim()) = line.Substring(line.IndexOf(":"c) + 1).Trim()
        Next
        If req.Headers.ContainsKey("Content-Length") Then
            Dim body(CInt(req.Headers("Content-Length")) - 1) As Byte
            Dim read As Integer = 0
            While read < body.Length
                Dim n As Integer = stream.Read(body, read, body.Length - read)
                If n = 0 Then Return Nothing
                read += n
            End While
            req.Body = Encoding.UTF8.GetString(body)
        End If
        Return req
    End Function

    ''' <summary>
    ''' The account whose session cookie the request carries, or Nothing.
    ''' </summary>
    Private Function Account(req As Request) As JObject
        If Not req.Headers.ContainsKey("Cookie") Then Return Nothing
        For Each part As String In req.Headers("Cookie").Split(";"c)
            Dim pair As String() = part.Trim().Split({"="c}, 2)
            If pair(0) = "AuthenticateCookie" AndAlso pair.Length = 2 AndAlso Sessions.ContainsKey(pair(1)) Then
                Return Data("accounts").Cast(Of JObject)().First(Function(a) CStr(a("login")) = Sessions(pair(1)))
            End If
        Next
        Return Nothing
    End Function

    Private Function NewToken() As String
        Dim token As String = Guid.NewGuid().ToString("N")
        Tokens.Add(token)
        Return token
    End Function

    Private Function Hidden(name As String, value As String) As String
        Return "<input name=""" & name & """ type=""hidden"" value=""" & value & """ />" & vbCrLf
    End Function

    ''' <summary>
    ''' The account's crews, each with the account's rights in it.
    ''' </summary>
    Private Function CrewsOf(acc As JObject) As List(Of JObject)
        Dim result As New List(Of JObject)
        For Each crew As JObject In Data("crews")
            If acc("crews").Values(Of Integer)().Contains(CInt(crew("CrewId"))) Then
                Dim c As JObject = CType(crew.DeepClone(), JObject)
                Dim canEdit As Boolean = acc("editable").Values(Of Integer)().Contains(CInt(crew("CrewId")))
                c("IsMember") = True
                c("CanEditCrewSettings") = canEdit
                c("CanViewManagePage") = canEdit
                result.Add(c)
            End If
        Next
        Return result
    End Function

    Private Function Json(status As Integer, Optional extra As String = """Message"":""""") As Response
        Return New Response With {.ContentType = "application/json; charset=utf-8", .Body = "{" & extra & ",""Status"":" & status & "}"}
    End Function

    Private Function Redirect(location As String) As Response
        Dim res As New Response With {.Status = "302 Found"}
        res.Headers.Add("Location: " & location)
        Return res
    End Function

    Private Function Handle(req As Request) As Response
        Dim acc As JObject = Account(req)
        Dim route As String = req.Method & " " & req.Path.ToLowerInvariant()
        Select Case route
            Case "GET /profile/signin"
                Return New Response With {.Body = "<html><body><form method=""post"">" & Hidden("__RequestVerificationToken", NewToken()) & "</form></body></html>"}
            Case "POST /profile/signin"
                Dim form As Specialized.NameValueCollection = req.Form
                Dim match As JObject = Data("accounts").Cast(Of JObject)().FirstOrDefault(Function(a) CStr(a("login")) = form("login") AndAlso CStr(a("password")) = form("password"))
                If match Is Nothing OrElse Not Tokens.Remove(form("__RequestVerificationToken")) Then
                    Return New Response With {.Body = "<html><body>The username or password is not correct.</body></html>"}
                End If
                Dim session As String = Guid.NewGuid().ToString("N")
                Sessions(session) = CStr(match("login"))
                Dim res As Response = Redirect("/")
                res.Headers.Add("Set-Cookie: AuthenticateCookie=" & session & "; path=/; secure")
                Return res
        End Select
        If acc Is Nothing Then
            If req.Method = "GET" Then Return Redirect("/profile/signin")
            Return Json(0, """Message"":""Unauthorized""")
        End If
        Dim login As String = CStr(acc("login"))
        Dim crews As List(Of JObject) = CrewsOf(acc)
        Select Case route
            Case "GET /crews"
                Dim list As New JObject(New JProperty("crews", New JArray(crews)))
                Return New Response With {.Body = "<html><script>" & vbCrLf & "var SCSettings = {" & vbCrLf & "  page: ""crews""," & vbCrLf &
                    "  data: " & list.ToString(Newtonsoft.Json.Formatting.None) & vbCrLf & "};" & vbCrLf & "</script></html>"}
            Case "GET /emblems/new"
                Dim page As New StringBuilder("<html><body><form>" & Hidden("hash", Guid.NewGuid().ToString("N")) & Hidden("__RequestVerificationToken", NewToken()) & "</form><ul>" & vbCrLf)
                For Each em As Emblem In Emblems.Where(Function(x) x.Owner = login)
                    page.Append("<li class=""emblem""><a href=""/emblems/edit/" & em.Id & """>Edit</a>" & em.Svg & "</li>" & vbCrLf)
                Next
                Return New Response With {.Body = page.Append("</ul></body></html>").ToString()}
            Case "POST /emblems/save"
                Dim svg As String
                Try
                    svg = Encoding.UTF8.GetString(Convert.FromBase64String(req.Form("svgData")))
                Catch ex As FormatException
                    Return Json(400)
                End Try
                If svg.IndexOf("<svg") < 0 OrElse svg.LastIndexOf("</svg>") < svg.IndexOf("<svg") Then Return Json(400)
                NextEmblemId += 1
                Emblems.Add(New Emblem With {.Id = NextEmblemId, .Owner = login, .Svg = svg.Substring(svg.IndexOf("<svg"), svg.LastIndexOf("</svg>") + 6 - svg.IndexOf("<svg"))})
                Return Json(200, """crewId"":0,""emblemId"":" & NextEmblemId)
        End Select
        Dim own As Emblem = Emblems.FirstOrDefault(Function(x) x.Owner = login AndAlso CStr(x.Id) = req.Form("emblemId"))
        Dim crewId As Integer = If(IsNumeric(req.Form("crewId")), CInt(req.Form("crewId")), -1)
        Dim inCrew As Boolean = crews.Any(Function(c) CInt(c("CrewId")) = crewId)
        Select Case route
            Case "POST /emblems/publish"
                If own Is Nothing OrElse Not inCrew Then Return Json(400)
                own.PublishedTo.Add(crewId)
                Return Json(200)
            Case "POST /emblems/activate"
                Dim published As Boolean = own IsNot Nothing AndAlso own.PublishedTo.Contains(crewId)
                Return Json(If(published, 200, 400), """Published"":" & published.ToString().ToLowerInvariant())
            Case "POST /emblems/delete"
                If own Is Nothing Then Return Json(400)
                Emblems.Remove(own)
                Return Json(200)
            Case "POST /crewsapi/editcrew"
                Dim body As JObject = JObject.Parse(req.Body)
                Dim target As JObject = crews.FirstOrDefault(Function(c) CStr(c("CrewName")) = CStr(body("crewName")) AndAlso CBool(c("CanEditCrewSettings")))
                If target Is Nothing Then Return New Response With {.ContentType = "application/json", .Body = "{""Status"":false}"}
                Data("crews").Cast(Of JObject)().First(Function(c) CInt(c("CrewId")) = CInt(target("CrewId")))("CrewColour") = CStr(body("crewColor"))
                Return New Response With {.ContentType = "application/json", .Body = "{""Status"":true}"}
        End Select
        If req.Method = "GET" AndAlso req.Path.EndsWith("/manage/edit") Then
            Dim crew As JObject = crews.FirstOrDefault(Function(c) CStr(c("CrewUrl")) & "/manage/edit" = req.Path)
            If crew Is Nothing Then Return Redirect("/crews")
            Dim page As String = "<html><body><form>" & Hidden("__RequestVerificationToken", NewToken())
            If Not CBool(crew("IsOpen")) Then page &= "<input type=""checkbox"" value=""invite"" checked />" & vbCrLf
            Return New Response With {.Body = page & "</form><script>" & vbCrLf & "var SCSettings = {" & vbCrLf & "  page: ""manage""," & vbCrLf &
                "  crews: [" & crew.ToString(Newtonsoft.Json.Formatting.None) & "]," & vbCrLf & "  loadData: true" & vbCrLf & "};" & vbCrLf & "</script></body></html>"}
        End If
        Return New Response With {.Status = "404 Not Found", .Body = "<html><body>Not found</body></html>"}
    End Function

End Module
