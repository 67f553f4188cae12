' Stand-in for the page DOM of the Internet Explorer control (mshtml) as the programs reach it
' late-bound through AxWebBrowser.Document: the document, its elements and their collections,
' under IE's member names. HtmlAgilityPack parses the page; body.innerHTML is the served source.
Imports System.Collections
Imports System.Dynamic
Imports System.Linq
Imports System.Text
Imports System.Text.RegularExpressions
Imports HtmlAgilityPack

Namespace AxSHDocVw

    Public Class Document
        Inherits DynamicObject

        Friend ReadOnly Browser As AxWebBrowser
        Friend ReadOnly Url As String
        Friend ReadOnly Source As String
        Friend ReadOnly Encoding As Encoding
        Friend ReadOnly All As New List(Of Element)
        Friend ReadOnly ByNode As New Dictionary(Of HtmlNode, Element)
        Private ReadOnly _body As Element
        Private _script As Script

        Friend Sub New(ByVal browser As AxWebBrowser, ByVal res As Response)
            Me.Browser = browser
            Url = res.Url
            Dim meta As Match = Regex.Match(Text.Encoding.ASCII.GetString(res.Body), "<meta[^>]*charset\s*=\s*[""']?([\w\-]+)", RegexOptions.IgnoreCase)
            Encoding = If(Find(res.Charset), If(Find(meta.Groups(1).Value), Find("shift_jis")))
            Source = Encoding.GetString(res.Body)
            Dim html As New HtmlDocument()
            html.LoadHtml(Source)
            For Each node As HtmlNode In html.DocumentNode.Descendants()
                If node.NodeType = HtmlNodeType.Element Then All.Add(New Element(Me, node))
            Next
            _body = If(All.Find(Function(x) x.Tag = "body"), New Element(Me, html.DocumentNode))
        End Sub

        Private Shared Function Find(ByVal charset As String) As Encoding
            Try
                Return Text.Encoding.GetEncoding(charset)
            Catch
                Return Nothing
            End Try
        End Function

        Public ReadOnly Property body As Object
            Get
                Return _body
            End Get
        End Property

        Public ReadOnly Property forms As Object
            Get
                Return New ElementList(All.Where(Function(x) x.Tag = "form"))
            End Get
        End Property

        ''' <summary>
        ''' This property is read-only here, so nothing can set a cookie through document.cookie as
        ''' it can in IE. The value comes from Loader's cookies for the page's address.
        ''' </summary>
        Public ReadOnly Property cookie As String
            Get
                Return Loader.Cookies(Url)
            End Get
        End Property

        Public Function getElementById(ByVal id As String) As Object
            Return All.Find(Function(x) x.Attr("id") = id)
        End Function

        Public Function getElementsByName(ByVal name As String) As Object
            Return New ElementList(All.Where(Function(x) x.name = name))
        End Function

        Public Function getElementsByTagName(ByVal tag As String) As Object
            Return New ElementList(All.Where(Function(x) x.Tag = tag.ToLowerInvariant()))
        End Function

        ' document.<formName>
        Public Overrides Function TryGetMember(ByVal binder As GetMemberBinder, ByRef result As Object) As Boolean
            ' Only forms can be reached by name in this stub. IE also exposed other named
            ' elements, such as images, as document members.
            result = All.Find(Function(x) x.Tag = "form" AndAlso x.name = binder.Name)
            Return result IsNot Nothing
        End Function

        Friend Function Resolve(ByVal href As String) As String
            If href.StartsWith("javascript:", StringComparison.OrdinalIgnoreCase) Then Return href
            Try
                Return New Uri(New Uri(Url), href).AbsoluteUri
            Catch
                Return href
            End Try
        End Function

        ' Runs a javascript: address in the page's script context.
        Friend Sub Run(ByVal code As String)
            If _script Is Nothing Then _script = New Script(Me)
            _script.Run(code)
        End Sub

        ' A <meta http-equiv="refresh" content="N; url=..."> as (seconds, address), or Nothing.
        Friend Function Refresh() As Tuple(Of Integer, String)
            For Each meta As Element In All.Where(Function(x) x.Tag = "meta" AndAlso LCase(x.Attr("http-equiv")) = "refresh")
                Dim m As Match = Regex.Match(If(meta.Attr("content"), ""), "^\s*(\d+)\s*[;,]\s*url\s*=\s*['""]?([^'""]+)", RegexOptions.IgnoreCase)
                If m.Success Then Return Tuple.Create(CInt(m.Groups(1).Value), Resolve(m.Groups(2).Value.Trim()))
            Next
            Return Nothing
        End Function

    End Class

    Public Class Element
        Inherits DynamicObject

        Friend ReadOnly Doc As Document
        Friend ReadOnly Node As HtmlNode
        Friend ReadOnly Tag As String
        Private _value As String
        Private _checked As Boolean
        Private _action As String

        Friend Sub New(ByVal doc As Document, ByVal node As HtmlNode)
            Me.Doc = doc
            Me.Node = node
            Tag = node.Name.ToLowerInvariant()
            _checked = Attr(If(Tag = "option", "selected", "checked")) IsNot Nothing
            doc.ByNode(node) = Me
        End Sub

        Friend Function Attr(ByVal name As String) As String
            Dim a As HtmlAttribute = Node.Attributes(name)
            Return If(a Is Nothing, Nothing, HtmlEntity.DeEntitize(a.Value))
        End Function

        ' The source text between the start and end tags.
        Private ReadOnly Property Inner As String
            Get
                If Node.NodeType = HtmlNodeType.Document Then Return Doc.Source
                Return Doc.Source.Substring(Node.InnerStartIndex, Math.Max(Node.InnerLength, 0))
            End Get
        End Property

        Private Function Contains(ByVal x As Element) As Boolean
            If Node.NodeType = HtmlNodeType.Document Then Return True
            Return x.Node.StreamPosition > Node.StreamPosition AndAlso x.Node.StreamPosition < Node.InnerStartIndex + Node.InnerLength
        End Function

        Private Function Descendants(ByVal tag As String) As IEnumerable(Of Element)
            Return Doc.All.Where(Function(x) x.Tag = tag AndAlso Contains(x))
        End Function

        ' A form's controls in document order.
        Friend ReadOnly Property Controls As IEnumerable(Of Element)
            Get
                Return Doc.All.Where(Function(x) Contains(x) AndAlso (x.Tag = "select" OrElse x.Tag = "textarea" OrElse x.Tag = "button" OrElse (x.Tag = "input" AndAlso x.type <> "image")))
            End Get
        End Property

        Friend ReadOnly Property Form As Element
            Get
                Return Doc.All.LastOrDefault(Function(x) x.Tag = "form" AndAlso x.Contains(Me))
            End Get
        End Property

        Public ReadOnly Property name As String
            Get
                Return If(Attr("name"), "")
            End Get
        End Property

        Public ReadOnly Property type As String
            Get
                Select Case Tag
                    Case "input" : Return If(Attr("type"), "text").ToLowerInvariant()
                    Case "button" : Return If(Attr("type"), "submit").ToLowerInvariant()
                    Case "select" : Return If(Attr("multiple") Is Nothing, "select-one", "select-multiple")
                    Case "textarea" : Return "textarea"
                    Case Else : Return ""
                End Select
            End Get
        End Property

        Public Property value As String
            Get
                If _value IsNot Nothing Then Return _value
                Select Case Tag
                    Case "select"
                        Dim options As List(Of Element) = Descendants("option").ToList()
                        Dim selected As Element = If(options.Find(Function(x) x._checked), options.FirstOrDefault())
                        Return If(selected Is Nothing, "", selected.value)
                    Case "textarea"
                        Return Regex.Replace(HtmlEntity.DeEntitize(Inner), "^\r?\n", "")
                    Case "option"
                        Return If(Attr("value"), innerText)
                    Case Else
                        Return If(Attr("value"), If(type = "checkbox" OrElse type = "radio", "on", ""))
                End Select
            End Get
            Set(ByVal v As String)
                If Tag <> "select" Then
                    _value = v
                    Return
                End If
                For Each o As Element In Descendants("option")
                    o._checked = (o.value = v)
                Next
            End Set
        End Property

        Public Property checked As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal v As Boolean)
                _checked = v
                If Not v OrElse type <> "radio" Then Return
                For Each other As Element In Doc.All.Where(Function(x) x IsNot Me AndAlso x.type = "radio" AndAlso x.name = name AndAlso x.Form Is Form)
                    other._checked = False
                Next
            End Set
        End Property

        ' A form's action as its raw attribute text, or as a script set it.
        Public Property action As String
            Get
                Return If(_action, If(Attr("action"), ""))
            End Get
            Set(ByVal v As String)
                _action = v
            End Set
        End Property

        ''' <summary>
        ''' innerText and innerHTML have no setter here, unlike IE, where assigning either one
        ''' replaced the element's content.
        ''' </summary>
        Public ReadOnly Property innerText As String
            Get
                Return New PageText(Me).Text.ToString()
            End Get
        End Property

        Public ReadOnly Property innerHTML As String
            Get
                Return Inner
            End Get
        End Property

        Public ReadOnly Property elements As Object
            Get
                Return New ElementList(Controls)
            End Get
        End Property

        Public Function getElementsByTagName(ByVal tag As String) As Object
            Return New ElementList(Descendants(tag.ToLowerInvariant()))
        End Function

        Public Sub submit()
            Send(Nothing)
        End Sub

        ''' <summary>
        ''' No onclick or onsubmit script in the page is run here, unlike IE. A link is followed, a
        ''' check box or radio button changes state, and a submit or image button sends its form. A
        ''' click on any other element does nothing, including a reset button, which in IE cleared
        ''' its form.
        ''' </summary>
        Public Sub click()
            If Tag = "a" AndAlso Attr("href") IsNot Nothing Then
                Doc.Browser.Go(New Request With {.Url = Doc.Resolve(Attr("href")), .Referer = Doc.Url}, Attr("target"))
            ElseIf type = "checkbox" Then
                checked = Not checked
            ElseIf type = "radio" Then
                checked = True
            ElseIf (type = "submit" OrElse type = "image") AndAlso Form IsNot Nothing Then
                Form.Send(Me)
            End If
        End Sub

        ' A form's controls as its members: forms(0).passwd
        Public Overrides Function TryGetMember(ByVal binder As GetMemberBinder, ByRef result As Object) As Boolean
            If Tag <> "form" Then Return False
            result = Controls.FirstOrDefault(Function(x) x.name = binder.Name OrElse x.Attr("id") = binder.Name)
            Return result IsNot Nothing
        End Function

        ' Submits the form's successful controls, and the clicked button, as IE did.
        Private Sub Send(ByVal button As Element)
            Dim pairs As New List(Of String)
            For Each c As Element In Doc.All.Where(Function(x) Contains(x) AndAlso (x.Tag = "input" OrElse x.Tag = "select" OrElse x.Tag = "textarea" OrElse x.Tag = "button"))
                Dim t As String = c.type
                If c.name = "" OrElse c.Attr("disabled") IsNot Nothing Then Continue For
                If (t = "submit" OrElse t = "image" OrElse t = "button" OrElse t = "reset") AndAlso c IsNot button Then Continue For
                If (t = "checkbox" OrElse t = "radio") AndAlso Not c.checked Then Continue For
                If t = "image" Then
                    ' The click point is always sent as 0,0 here, where IE sent the coordinates of
                    ' the actual click.
                    pairs.Add(Encode(c.name & ".x") & "=0&" & Encode(c.name & ".y") & "=0")
                Else
                    ' For a select-multiple, only the first selected option is sent, because value
                    ' gives one option. IE sent one pair for each selected option.
                    pairs.Add(Encode(c.name) & "=" & Encode(c.value))
                End If
            Next
            Dim data As String = String.Join("&", pairs)
            Dim req As New Request With {.Url = Doc.Resolve(action), .Referer = Doc.Url}
            ' The form's enctype is ignored. A post is always URL-encoded, so a file input sends
            ' only its value text and never the file's contents, as multipart/form-data would in
            ' IE.
            If LCase(Attr("method")) = "post" Then
                req.PostData = Text.Encoding.ASCII.GetBytes(data)
                req.Headers = "Content-Type: application/x-www-form-urlencoded" & vbCrLf
            Else
                req.Url = req.Url.Split("#"c)(0).Split("?"c)(0) & "?" & data
            End If
            Doc.Browser.Go(req, Attr("target"))
        End Sub

        Private Function Encode(ByVal s As String) As String
            Return Web.HttpUtility.UrlEncode(s, Doc.Encoding)
        End Function

    End Class

    ' IE's element collections: by index or by name, length, For Each.
    Public Class ElementList
        Implements IEnumerable

        Private ReadOnly _items As List(Of Element)

        Friend Sub New(ByVal items As IEnumerable(Of Element))
            ' The list is a snapshot taken when the collection is asked for, whereas IE's
            ' collections were live and followed later changes to the page.
            _items = items.ToList()
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Object) As Object
            Get
                ' When several elements share the name, only the first is returned here. IE
                ' returned a collection of all of them.
                If TypeOf index Is String Then Return _items.Find(Function(x) x.name = CStr(index) OrElse x.Attr("id") = CStr(index))
                Dim i As Integer = CInt(index)
                Return If(i >= 0 AndAlso i < _items.Count, _items(i), Nothing)
            End Get
        End Property

        Public ReadOnly Property length As Integer
            Get
                Return _items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function

    End Class

    ' An element's text as IE's innerText gives it (tags dropped, entities decoded, blocks on their
    ' own lines), with the places of its links for the control's plain view.
    Friend Class PageText

        Public ReadOnly Text As New StringBuilder()
        Public ReadOnly Links As New List(Of Tuple(Of Integer, Integer, Element))
        Private ReadOnly _doc As Document
        Private Shared ReadOnly Blocks As String() = {"p", "div", "table", "tr", "form", "ul", "ol", "li", "dl", "dt", "dd", "h1", "h2", "h3", "h4", "h5", "h6", "hr", "pre", "blockquote", "center", "address", "caption", "fieldset"}

        Public Sub New(ByVal e As Element)
            _doc = e.Doc
            Walk(e.Node)
            While Text.Length > 0 AndAlso (" " & vbCrLf).Contains(Text(Text.Length - 1))
                Text.Length -= 1
            End While
        End Sub

        Private Sub Walk(ByVal node As HtmlNode)
            If node.NodeType = HtmlNodeType.Text Then
                Dim s As String = Regex.Replace(HtmlEntity.DeEntitize(CType(node, HtmlTextNode).Text), "[ \t\r\n\f]+", " ")
                If s.StartsWith(" ") AndAlso (Text.Length = 0 OrElse (" " & vbLf).Contains(Text(Text.Length - 1))) Then s = s.Substring(1)
                Text.Append(s)
                Return
            End If
            If node.NodeType = HtmlNodeType.Comment Then Return
            Select Case node.Name
                Case "script", "style", "head", "title"
                    Return
                Case "br"
                    Break(True)
                    Return
            End Select
            Dim block As Boolean = Blocks.Contains(node.Name)
            If block Then Break(False)
            Dim start As Integer = Text.Length
            For Each child As HtmlNode In node.ChildNodes
                Walk(child)
            Next
            If node.Name = "a" AndAlso Text.Length > start AndAlso node.Attributes("href") IsNot Nothing Then Links.Add(Tuple.Create(start, Text.Length - start, _doc.ByNode(node)))
            If block Then Break(False)
            If (node.Name = "td" OrElse node.Name = "th") AndAlso Text.Length > 0 AndAlso Not (" " & vbLf).Contains(Text(Text.Length - 1)) Then Text.Append(" ")
        End Sub

        ' Ends the line; br also makes empty lines.
        Private Sub Break(ByVal always As Boolean)
            While Text.Length > 0 AndAlso Text(Text.Length - 1) = " "c
                Text.Length -= 1
            End While
            If Text.Length > 0 AndAlso (always OrElse Text(Text.Length - 1) <> vbLf) Then Text.Append(vbCrLf)
        End Sub

    End Class

End Namespace
