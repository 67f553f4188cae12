' Stand-in for the network layer of the Internet Explorer control (WinINet): it loads http and
' https addresses from the stand-in site named by the AUCTION_SITE setting (see README), local
' files and about:blank, keeps one cookie jar for the whole process and makes IE's error pages.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Text.RegularExpressions

Namespace AxSHDocVw

    ' One navigation: the address, and the body and header lines of a POST.
    Friend Class Request
        Public Url As String
        Public PostData As Byte()
        Public Headers As String
        Public Referer As String
    End Class

    ' A loaded document: its address after redirects, its bytes and the charset the server named.
    Friend Class Response
        Public Url As String
        Public Body As Byte() = New Byte() {}
        Public Charset As String
    End Class

    Friend Module Loader

        ''' <summary>
        ''' Cookies live only in this in-memory CookieContainer, so they last for the process and
        ''' are lost when it ends, expiry dates included; WinINet keeps cookies that carry an expiry
        ''' date on disk for later runs.
        ''' </summary>
        Private ReadOnly Jar As New CookieContainer()

        ' The "n1=v1; n2=v2" cookie text the jar holds for an address.
        Public Function Cookies(ByVal url As String) As String
            Try
                SyncLock Jar
                    Return Jar.GetCookieHeader(New Uri(url))
                End SyncLock
            Catch
                Return ""
            End Try
        End Function

        ' Never throws: what can't be loaded becomes IE's error page.
        Public Function Load(ByVal req As Request) As Response
            Dim res As New Response With {.Url = req.Url}
            Try
                If req.Url.StartsWith("about:", StringComparison.OrdinalIgnoreCase) Then Return res
                If Regex.IsMatch(req.Url, "^https?://", RegexOptions.IgnoreCase) Then Return Fetch(req, res)
                Dim path As String = req.Url
                If path.StartsWith("file:", StringComparison.OrdinalIgnoreCase) Then path = New Uri(path).LocalPath
                path = IO.Path.GetFullPath(path.Replace("\"c, "/"c))
                res.Url = New Uri(path).AbsoluteUri
                If Not File.Exists(path) Then Return ErrorPage(res, "ページが見つかりません")
                res.Body = File.ReadAllBytes(path)
                Return res
            Catch ex As Exception
                Return ErrorPage(res, "サーバーが見つからないか、DNS エラーです。")
            End Try
        End Function

        Private Function ErrorPage(ByVal res As Response, ByVal message As String) As Response
            res.Charset = "utf-8"
            res.Body = Encoding.UTF8.GetBytes("<html><head><title>ページを表示できません</title></head><body><h1>ページを表示できません</h1>" & _
                "<p>" & message & "</p><p>" & Web.HttpUtility.HtmlEncode(res.Url) & "</p></body></html>")
            Return res
        End Function

        ' Sends the request, with the page's own absolute address, to the stand-in site and
        ' follows its redirects.
        Private Function Fetch(ByVal req As Request, ByVal res As Response) As Response
            ' Every http or https address is sent to the host and port that AUCTION_SITE names,
            ' with the whole address in the request line as to a proxy, and always as plain HTTP
            ' without TLS; WinINet connects to the address's own host, or to a configured proxy,
            ' and uses TLS for https.
            Dim site As New Uri(Environment.GetEnvironmentVariable("AUCTION_SITE"))
            Dim url As New Uri(req.Url)
            Dim post As Byte() = req.PostData
            Dim given As String = If(req.Headers, "")
            For hop As Integer = 0 To 10
                Dim head As New StringBuilder()
                head.Append(If(post Is Nothing, "GET ", "POST ") & url.AbsoluteUri & " HTTP/1.1" & vbCrLf)
                head.Append("Host: " & url.Authority & vbCrLf & "Connection: close" & vbCrLf)
                If Not Has(given, "Cookie") AndAlso Cookies(url.AbsoluteUri) <> "" Then head.Append("Cookie: " & Cookies(url.AbsoluteUri) & vbCrLf)
                If Not Has(given, "Referer") AndAlso req.Referer IsNot Nothing Then head.Append("Referer: " & req.Referer & vbCrLf)
                If post IsNot Nothing Then
                    If Not Has(given, "Content-Type") Then head.Append("Content-Type: application/x-www-form-urlencoded" & vbCrLf)
                    head.Append("Content-Length: " & post.Length & vbCrLf)
                End If
                For Each line As String In given.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                    head.Append(line & vbCrLf)
                Next
                head.Append(vbCrLf)

                Dim raw As Byte()
                Using tcp As New TcpClient(site.Host, site.Port)
                    tcp.ReceiveTimeout = 60000
                    Dim stream As NetworkStream = tcp.GetStream()
                    Dim bytes As Byte() = Encoding.UTF8.GetBytes(head.ToString())
                    stream.Write(bytes, 0, bytes.Length)
                    If post IsNot Nothing Then stream.Write(post, 0, post.Length)
                    Dim all As New MemoryStream()
                    stream.CopyTo(all)
                    raw = all.ToArray()
                End Using

                Dim text As String = Encoding.GetEncoding(28591).GetString(raw)
                Dim split As Integer = text.IndexOf(vbCrLf & vbCrLf)
                Dim lines As String() = text.Substring(0, split).Split(New String() {vbCrLf}, StringSplitOptions.None)
                Dim status As Integer = CInt(lines(0).Split(" "c)(1))
                Dim location As String = Nothing
                Dim chunked As Boolean = False
                res.Charset = Nothing
                For Each line As String In lines
                    Dim colon As Integer = line.IndexOf(":"c)
                    If colon < 0 Then Continue For
                    Dim value As String = line.Substring(colon + 1).Trim()
                    Select Case line.Substring(0, colon).Trim().ToLowerInvariant()
                        Case "set-cookie"
                            Try
                                SyncLock Jar
                                    Jar.SetCookies(url, value)
                                End SyncLock
                            Catch
                            End Try
                        Case "location"
                            location = value
                        Case "content-type"
                            Dim m As Match = Regex.Match(value, "charset\s*=\s*""?([\w\-]+)", RegexOptions.IgnoreCase)
                            If m.Success Then res.Charset = m.Groups(1).Value
                        Case "transfer-encoding"
                            chunked = value.ToLowerInvariant().Contains("chunked")
                    End Select
                Next
                Dim body(raw.Length - split - 5) As Byte
                Array.Copy(raw, split + 4, body, 0, body.Length)

                If status >= 300 AndAlso status < 400 AndAlso location IsNot Nothing Then
                    url = New Uri(url, location)
                    post = Nothing
                    given = ""
                    Continue For
                End If
                res.Url = url.AbsoluteUri
                If status = 404 Then Return ErrorPage(res, "ページが見つかりません")
                res.Body = If(chunked, Dechunk(body), body)
                Return res
            Next
            Throw New WebException("too many redirects")
        End Function

        Private Function Has(ByVal headers As String, ByVal name As String) As Boolean
            Return Regex.IsMatch(headers, "(^|\n)\s*" & name & "\s*:", RegexOptions.IgnoreCase)
        End Function

        Private Function Dechunk(ByVal body As Byte()) As Byte()
            Dim all As New MemoryStream()
            Dim pos As Integer = 0
            Do
                Dim lineEnd As Integer = Array.IndexOf(body, CByte(10), pos)
                If lineEnd < 0 Then Exit Do
                Dim size As Integer = Convert.ToInt32(Encoding.ASCII.GetString(body, pos, lineEnd - pos).Split(";"c)(0).Trim(), 16)
                If size = 0 Then Exit Do
                all.Write(body, lineEnd + 1, Math.Min(size, body.Length - lineEnd - 1))
                pos = lineEnd + 1 + size + 2
            Loop While pos < body.Length
            Return all.ToArray()
        End Function

    End Module

End Namespace
