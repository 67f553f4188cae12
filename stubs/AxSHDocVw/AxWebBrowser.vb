' Stand-in for the Internet Explorer browser control (AxSHDocVw.AxWebBrowser). It is a plain
' Windows Forms control: it loads pages from the stand-in site named by the AUCTION_SITE
' setting, keeps a late-bound page DOM in Document and raises the control's events on the UI
' thread after the call that started a load has returned. It shows the page's text and links.
Imports System.ComponentModel
Imports System.Threading

Namespace AxSHDocVw

    Public Class AxWebBrowser
        Inherits Control
        Implements ISupportInitialize, IOleObject, IOleControl

        Public Event DocumentComplete As DWebBrowserEvents2_DocumentCompleteEventHandler
        Public Event BeforeNavigate2 As DWebBrowserEvents2_BeforeNavigate2EventHandler
        Public Event NewWindow2 As DWebBrowserEvents2_NewWindow2EventHandler
        Public Event NewWindow3 As DWebBrowserEvents2_NewWindow3EventHandler
        Public Event StatusTextChange As DWebBrowserEvents2_StatusTextChangeEventHandler

        Private _location As String = ""
        Private _document As Document
        Private _site As IOleClientSite
        ' Each navigation and Stop() counts one up; work queued for an older count is dropped.
        Private _navigation As Integer
        ' Has a window from the start, so events reach this thread before the control has one.
        Private ReadOnly _ui As New Control()
        Private ReadOnly _history As New List(Of Request)
        Private _historyIndex As Integer = -1
        Private ReadOnly _page As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Drawing.Color.White, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}

        Public Sub New()
            Dim handle As IntPtr = _ui.Handle
            Controls.Add(_page)
        End Sub

        Public Property ContainingControl As ContainerControl
        ''' <summary>
        ''' These three properties are only stored, and nothing here reads them. A saved OcxState or
        ''' a set RegisterAsBrowser has none of the effect it has on the real control.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public Property RegisterAsBrowser As Boolean

        Public ReadOnly Property LocationURL As String
            Get
                Return _location
            End Get
        End Property

        Public ReadOnly Property Document As Object
            Get
                Return _document
            End Get
        End Property

        Public ReadOnly Property Application As Object
            Get
                Return Me
            End Get
        End Property

        Public Function GetOcx() As Object
            Return Me
        End Function

        Public Sub Navigate(ByVal URL As String)
            Navigate(URL, Nothing, Nothing, Nothing, Nothing)
        End Sub

        ''' <summary>
        ''' Flags is ignored in this stub, so options such as opening in a new window or leaving the
        ''' page out of history do nothing, unlike the real control.
        ''' </summary>
        Public Sub Navigate(ByVal URL As String, ByVal Flags As Object, ByVal TargetFrameName As Object, ByVal PostData As Object, ByVal Headers As Object)
            Go(New Request With {.Url = URL, .PostData = CType(PostData, Byte()), .Headers = CStr(Headers)}, CStr(TargetFrameName))
        End Sub

        Public Sub Navigate2(ByVal URL As Object, ByVal Flags As Object, ByVal TargetFrameName As Object, ByVal PostData As Object, ByVal Headers As Object)
            Navigate(CStr(URL), Flags, TargetFrameName, PostData, Headers)
        End Sub

        Public Sub [Stop]()
            _navigation += 1
        End Sub

        Public Sub GoBack()
            ' With no page to move to, GoBack and GoForward do nothing here, whereas the real
            ' control's methods throw an exception.
            If _historyIndex > 0 Then Go(_history(_historyIndex - 1), Nothing, _historyIndex - 1)
        End Sub

        Public Sub GoForward()
            If _historyIndex < _history.Count - 1 Then Go(_history(_historyIndex + 1), Nothing, _historyIndex + 1)
        End Sub

        ' Starts a navigation; a history index marks a move back or forward.
        Friend Sub Go(ByVal req As Request, ByVal target As String, Optional ByVal historyIndex As Integer = -1)
            _navigation += 1
            Dim id As Integer = _navigation
            Post(Sub() Begin(id, req, target, historyIndex))
        End Sub

        Private Sub Post(ByVal work As Action)
            Try
                _ui.BeginInvoke(work)
            Catch ex As Exception
            End Try
        End Sub

        ' IE swallowed what a handler threw at its event.
        Private Sub Raise(ByVal handler As Action)
            Try
                handler()
            Catch ex As Exception
                Console.Error.WriteLine(ex)
            End Try
        End Sub

        Private Sub Begin(ByVal id As Integer, ByVal req As Request, ByVal target As String, ByVal historyIndex As Integer)
            If id <> _navigation OrElse IsDisposed Then Return
            ' A named target is a new window, which the programs load back into this control.
            If target <> "" AndAlso Array.IndexOf({"_self", "_top", "_parent"}, target.ToLowerInvariant()) < 0 Then
                ' If the handler neither cancels nor sets ppDisp, the real control opens a
                ' separate browser window. Here the page still loads into this control.
                Dim window2 As New DWebBrowserEvents2_NewWindow2Event(Nothing, False)
                Raise(Sub() RaiseEvent NewWindow2(Me, window2))
                If window2.cancel OrElse id <> _navigation Then Return
                Dim window3 As New DWebBrowserEvents2_NewWindow3Event(window2.ppDisp, False, 0, _location, req.Url)
                Raise(Sub() RaiseEvent NewWindow3(Me, window3))
                If window3.cancel OrElse id <> _navigation Then Return
            End If
            Dim before As New DWebBrowserEvents2_BeforeNavigate2Event(Me, req.Url, 0, If(target, ""), req.PostData, If(req.Headers, ""), False)
            Raise(Sub() RaiseEvent BeforeNavigate2(Me, before))
            If before.cancel OrElse id <> _navigation Then Return
            If req.Url.StartsWith("javascript:", StringComparison.OrdinalIgnoreCase) Then
                If _document IsNot Nothing Then _document.Run(Uri.UnescapeDataString(req.Url.Substring(11)))
                Return
            End If
            Status(req.Url)
            ThreadPool.QueueUserWorkItem(Sub(state)
                                             Dim res As Response = Loader.Load(req)
                                             Post(Sub() Complete(id, req, res, historyIndex))
                                         End Sub)
        End Sub

        Private Sub Complete(ByVal id As Integer, ByVal req As Request, ByVal res As Response, ByVal historyIndex As Integer)
            If id <> _navigation OrElse IsDisposed Then Return
            _document = New Document(Me, res)
            _location = res.Url
            If historyIndex < 0 Then
                _history.RemoveRange(_historyIndex + 1, _history.Count - _historyIndex - 1)
                _history.Add(If(req.PostData Is Nothing, New Request With {.Url = res.Url}, req))
                historyIndex = _history.Count - 1
            End If
            _historyIndex = historyIndex
            ShowPage(New PageText(CType(_document.body, Element)))
            ' DocumentComplete is raised once per load, with this control as pDisp. Frames are
            ' never loaded, so the per-frame DocumentComplete events the real control raises do
            ' not occur.
            Dim done As New DWebBrowserEvents2_DocumentCompleteEvent(Me, res.Url)
            Raise(Sub() RaiseEvent DocumentComplete(Me, done))
            Status("")
            Dim refresh As Tuple(Of Integer, String) = _document.Refresh()
            If refresh Is Nothing OrElse id <> _navigation Then Return
            ThreadPool.QueueUserWorkItem(Sub(state)
                                             Thread.Sleep(refresh.Item1 * 1000)
                                             Post(Sub()
                                                      If id = _navigation Then Go(New Request With {.Url = refresh.Item2, .Referer = res.Url}, Nothing)
                                                  End Sub)
                                         End Sub)
        End Sub

        Private Sub Status(ByVal text As String)
            Raise(Sub() RaiseEvent StatusTextChange(Me, New DWebBrowserEvents2_StatusTextChangeEvent(text)))
        End Sub

        ' The plain view: the page's text a line at a time, each line a label with its links (one label
        ' for the whole page would pass the 32 pieces of text that Mono's LinkLabel can paint).
        Private Sub ShowPage(ByVal text As PageText)
            _page.SuspendLayout()
            For Each old As Control In _page.Controls.Cast(Of Control)().ToList()
                old.Dispose()
            Next
            Dim start As Integer = 0
            For Each line As String In text.Text.ToString().Split(ControlChars.Lf)
                Dim label As New LinkLabel With {.AutoSize = True, .UseMnemonic = False, .Text = line, .Margin = New Padding(4, 1, 4, 1)}
                label.Links.Clear()
                Dim shown As Integer = start
                For Each link As Tuple(Of Integer, Integer, Element) In text.Links
                    If link.Item1 < shown OrElse link.Item1 + link.Item2 > start + line.Length OrElse label.Links.Count = 15 Then Continue For
                    label.Links.Add(link.Item1 - start, link.Item2, link.Item3)
                    shown = link.Item1 + link.Item2
                Next
                AddHandler label.LinkClicked, AddressOf View_LinkClicked
                _page.Controls.Add(label)
                start += line.Length + 1
            Next
            _page.ResumeLayout()
        End Sub

        Private Sub View_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
            CType(e.Link.LinkData, Element).click()
        End Sub


        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            _navigation += 1
            If disposing Then _ui.Dispose()
            MyBase.Dispose(disposing)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Private Sub SetClientSite(ByVal pClientSite As IOleClientSite) Implements IOleObject.SetClientSite
            _site = pClientSite
        End Sub

        Private Sub OnAmbientPropertyChange(ByVal dispID As Integer) Implements IOleControl.OnAmbientPropertyChange
        End Sub

    End Class

End Namespace
