' Stand-in for the online auction site, its sign-in service, the vendor's portal pages, the category
' lookup and the licence server (see README, "Stand-ins"). This file: the start and the plain HTTP/1.1
' plumbing. The stand-in browser sends every page's request here with the page's own absolute URL as the
' request target; one request is read per connection and answered with Connection: close.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports System.Web

Public Module Program
    Public ReadOnly Euc As Encoding = Encoding.GetEncoding("euc-jp")
    Public ReadOnly Latin1 As Encoding = Encoding.GetEncoding("iso-8859-1")

    ' AuctionSite.exe --port N --user ID --password PW [--data FILE]
    Public Function Main(ByVal args As String()) As Integer
        Dim opt As New Dictionary(Of String, String)
        For i As Integer = 0 To args.Length - 2 Step 2
            opt(args(i)) = args(i + 1)
        Next
        If Not opt.ContainsKey("--user") OrElse Not opt.ContainsKey("--password") Then
            Console.Error.WriteLine("usage: AuctionSite.exe --port N --user ID --password PW [--data FILE]")
            Return 2
        End If
        Dim port As Integer = If(opt.ContainsKey("--port"), CInt(opt("--port")), 18080)
        Dim site As New Pages(New SiteState(opt("--user"), opt("--password"), If(opt.ContainsKey("--data"), opt("--data"), Nothing)))
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("AuctionSite listening on http://127.0.0.1:" & port & "/")
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub(o) Serve(client, site))
        Loop
    End Function

    Private Sub Serve(ByVal client As TcpClient, ByVal site As Pages)
        Try
            Using client
                Dim stream As NetworkStream = client.GetStream()
                Dim req As Request = Request.Read(stream)
                If req Is Nothing Then Return
                Dim res As Response
                SyncLock site
                    res = site.Answer(req)
                End SyncLock
                res.Write(stream)
            End Using
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
        End Try
    End Sub

    ' Position of pattern in data at or after start, or -1.
    Public Function Find(ByVal data As Byte(), ByVal pattern As Byte(), ByVal start As Integer) As Integer
        For i As Integer = start To data.Length - pattern.Length
            Dim j As Integer = 0
            While j < pattern.Length AndAlso data(i + j) = pattern(j)
                j += 1
            End While
            If j = pattern.Length Then Return i
        Next
        Return -1
    End Function
End Module

Public Class UploadedFile
    Public Name, ContentType As String
    Public Data As Byte()
End Class

Public Class Request
    Public Method, Scheme, Host, Path, Query, Url As String
    Public Headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public Body As Byte() = New Byte() {}
    ' Query and form fields, decoded from EUC-JP; the first of several values with one name wins.
    Public Form As New Dictionary(Of String, String)
    Public Files As New Dictionary(Of String, UploadedFile)

    Public Function Field(ByVal name As String) As String
        Return If(Form.ContainsKey(name), Form(name), "")
    End Function

    ' Every value of the named cookie (the picture upload may send the Cookie header twice).
    Public Function Cookies(ByVal name As String) As List(Of String)
        Dim found As New List(Of String)
        If Headers.ContainsKey("Cookie") Then
            For Each pair As String In Headers("Cookie").Split(";"c)
                Dim kv As String() = pair.Trim().Split(New Char() {"="c}, 2)
                If kv.Length = 2 AndAlso kv(0) = name Then found.Add(kv(1))
            Next
        End If
        Return found
    End Function

    Public Shared Function Read(ByVal stream As Stream) As Request
        Dim buf As New MemoryStream(), one(4095) As Byte, headEnd As Integer = -1
        Dim crlf2 As Byte() = Latin1.GetBytes(vbCrLf & vbCrLf)
        Do While headEnd < 0
            Dim n As Integer = stream.Read(one, 0, one.Length)
            If n <= 0 Then Return Nothing
            buf.Write(one, 0, n)
            headEnd = Find(buf.ToArray(), crlf2, 0)
        Loop
        Dim all As Byte() = buf.ToArray()
        Dim lines As String() = Latin1.GetString(all, 0, headEnd).Split(New String() {vbCrLf}, StringSplitOptions.None)
        Dim r As New Request()
        Dim first As String() = lines(0).Split(" "c)
        r.Method = first(0).ToUpperInvariant()
        For Each line As String In lines.Skip(1)
            Dim c As Integer = line.IndexOf(":"c)
            If c <= 0 Then Continue For
            Dim name As String = line.Substring(0, c).Trim(), value As String = line.Substring(c + 1).Trim()
            r.Headers(name) = If(name.ToLower() = "cookie" AndAlso r.Headers.ContainsKey(name), r.Headers(name) & "; " & value, value)
        Next
        ' The body length comes only from Content-Length. A chunked body, which HTTP/1.1 servers
        ' must accept, is not decoded here: without Content-Length the body is just the bytes that
        ' arrived with the header, left as raw chunks.
        Dim length As Integer = If(r.Headers.ContainsKey("Content-Length"), CInt(r.Headers("Content-Length")), 0)
        Dim body As New MemoryStream()
        body.Write(all, headEnd + 4, all.Length - headEnd - 4)
        Do While body.Length < length
            Dim n As Integer = stream.Read(one, 0, one.Length)
            If n <= 0 Then Exit Do
            body.Write(one, 0, n)
        Loop
        r.Body = body.ToArray()
        r.SetTarget(first(1))
        r.ReadForm()
        Return r
    End Function

    ' Absolute-form targets name the scheme and host; origin-form ones take the Host header and http.
    Private Sub SetTarget(ByVal target As String)
        Dim rest As String = target
        Scheme = "http"
        Host = If(Headers.ContainsKey("Host"), Headers("Host"), "")
        Dim s As Integer = target.IndexOf("://")
        If s > 0 AndAlso Not target.StartsWith("/") Then
            Scheme = target.Substring(0, s).ToLowerInvariant()
            rest = target.Substring(s + 3)
            Dim e As Integer = rest.IndexOfAny(New Char() {"/"c, "?"c})
            Host = If(e < 0, rest, rest.Substring(0, e))
            rest = If(e < 0, "/", rest.Substring(e))
        End If
        If Host.Contains(":") Then Host = Host.Substring(0, Host.IndexOf(":"c))
        Host = Host.ToLowerInvariant()
        Dim q As Integer = rest.IndexOf("?"c)
        Path = If(q < 0, rest, rest.Substring(0, q))
        If Path = "" Then Path = "/"
        Query = If(q < 0, "", rest.Substring(q + 1))
        Url = Scheme & "://" & Host & Path & If(Query = "", "", "?" & Query)
    End Sub

    Private Sub ReadForm()
        AddPairs(Query)
        Dim type As String = If(Headers.ContainsKey("Content-Type"), Headers("Content-Type"), "")
        Dim b As Integer = type.IndexOf("boundary=")
        If type.ToLower().StartsWith("multipart/form-data") AndAlso b >= 0 Then
            ReadMultipart(type.Substring(b + 9).Split(";"c)(0).Trim(""""c))
        ElseIf Method = "POST" Then
            AddPairs(Latin1.GetString(Body))   ' urlencoded, with or without a Content-Type
        End If
    End Sub

    Private Sub AddPairs(ByVal text As String)
        For Each pair As String In text.Split("&"c)
            If pair = "" Then Continue For
            Dim kv As String() = pair.Split(New Char() {"="c}, 2)
            Dim name As String = HttpUtility.UrlDecode(Latin1.GetBytes(kv(0)), Euc)
            If Not Form.ContainsKey(name) Then Form(name) = If(kv.Length = 2, HttpUtility.UrlDecode(Latin1.GetBytes(kv(1)), Euc), "")
        Next
    End Sub

    ' Parts are separated by CRLF "--" boundary; part headers are ASCII, field values EUC-JP.
    Private Sub ReadMultipart(ByVal boundary As String)
        Dim delim As Byte() = Latin1.GetBytes(vbCrLf & "--" & boundary)
        Dim data As Byte() = New Byte() {13, 10}.Concat(Body).ToArray()
        Dim at As Integer = Find(data, delim, 0)
        Do While at >= 0
            Dim start As Integer = at + delim.Length + 2   ' past the CRLF (or "--") after the boundary
            Dim nxt As Integer = Find(data, delim, start)
            If nxt < 0 Then Exit Do
            Dim part As Byte() = data.Skip(start).Take(nxt - start).ToArray()
            Dim he As Integer = Find(part, Latin1.GetBytes(vbCrLf & vbCrLf), 0)
            If he >= 0 Then
                Dim head As String = Latin1.GetString(part, 0, he)
                Dim content As Byte() = part.Skip(he + 4).ToArray()
                Dim name As String = Between(head, "name=""", """")
                If head.Contains("filename=""") Then
                    Dim type As String = ""
                    For Each line As String In head.Split(New String() {vbCrLf}, StringSplitOptions.None)
                        If line.ToLower().StartsWith("content-type:") Then type = line.Substring(13).Trim()
                    Next
                    Files(name) = New UploadedFile With {.Name = Between(head, "filename=""", """"), .ContentType = type, .Data = content}
                ElseIf Not Form.ContainsKey(name) Then
                    Form(name) = Euc.GetString(content)
                End If
            End If
            at = nxt
        Loop
    End Sub

    Private Shared Function Between(ByVal s As String, ByVal a As String, ByVal b As String) As String
        Dim i As Integer = s.IndexOf(a)
        If i < 0 Then Return ""
        i += a.Length
        Dim j As Integer = s.IndexOf(b, i)
        Return If(j < 0, s.Substring(i), s.Substring(i, j - i))
    End Function
End Class

Public Class Response
    Public Status As Integer = 200
    Public ContentType As String = "text/html; charset=EUC-JP"
    Public Headers As New List(Of String)
    Public Body As Byte() = New Byte() {}

    Public Sub Write(ByVal stream As Stream)
        ' Every status other than 200 and 302 goes out with the reason phrase "Not Found", whereas
        ' standard HTTP gives each status its own phrase.
        Dim reason As String = If(Status = 200, "OK", If(Status = 302, "Found", "Not Found"))
        Dim head As New StringBuilder()
        head.Append("HTTP/1.1 " & Status & " " & reason & vbCrLf)
        head.Append("Content-Type: " & ContentType & vbCrLf & "Content-Length: " & Body.Length & vbCrLf & "Connection: close" & vbCrLf)
        For Each h As String In Headers
            head.Append(h & vbCrLf)
        Next
        head.Append(vbCrLf)
        Dim bytes As Byte() = Latin1.GetBytes(head.ToString())
        stream.Write(bytes, 0, bytes.Length)
        stream.Write(Body, 0, Body.Length)
        stream.Flush()
    End Sub
End Class
