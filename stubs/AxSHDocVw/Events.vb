' Stand-in for the event-argument classes of the Internet Explorer control's interop
' assembly (AxSHDocVw): public fields with the names the handlers read and write.
Namespace AxSHDocVw

    Public Class DWebBrowserEvents2_DocumentCompleteEvent
        Public pDisp As Object
        Public uRL As Object
        Public Sub New(ByVal pDisp As Object, ByVal uRL As Object)
            Me.pDisp = pDisp
            Me.uRL = uRL
        End Sub
    End Class

    Public Class DWebBrowserEvents2_BeforeNavigate2Event
        Public pDisp As Object
        Public uRL As Object
        Public flags As Object
        Public targetFrameName As Object
        Public postData As Object
        Public headers As Object
        Public cancel As Boolean
        Public Sub New(ByVal pDisp As Object, ByVal uRL As Object, ByVal flags As Object, ByVal targetFrameName As Object, ByVal postData As Object, ByVal headers As Object, ByVal cancel As Boolean)
            Me.pDisp = pDisp
            Me.uRL = uRL
            Me.flags = flags
            Me.targetFrameName = targetFrameName
            Me.postData = postData
            Me.headers = headers
            Me.cancel = cancel
        End Sub
    End Class

    Public Class DWebBrowserEvents2_NewWindow2Event
        Public ppDisp As Object
        Public cancel As Boolean
        Public Sub New(ByVal ppDisp As Object, ByVal cancel As Boolean)
            Me.ppDisp = ppDisp
            Me.cancel = cancel
        End Sub
    End Class

    Public Class DWebBrowserEvents2_NewWindow3Event
        Public ppDisp As Object
        Public cancel As Boolean
        Public dwFlags As Integer
        Public bstrUrlContext As String
        Public bstrUrl As String
        Public Sub New(ByVal ppDisp As Object, ByVal cancel As Boolean, ByVal dwFlags As Integer, ByVal bstrUrlContext As String, ByVal bstrUrl As String)
            Me.ppDisp = ppDisp
            Me.cancel = cancel
            Me.dwFlags = dwFlags
            Me.bstrUrlContext = bstrUrlContext
            Me.bstrUrl = bstrUrl
        End Sub
    End Class

    Public Class DWebBrowserEvents2_StatusTextChangeEvent
        Public text As String
        Public Sub New(ByVal text As String)
            Me.text = text
        End Sub
    End Class

    Public Delegate Sub DWebBrowserEvents2_DocumentCompleteEventHandler(ByVal sender As Object, ByVal e As DWebBrowserEvents2_DocumentCompleteEvent)
    Public Delegate Sub DWebBrowserEvents2_BeforeNavigate2EventHandler(ByVal sender As Object, ByVal e As DWebBrowserEvents2_BeforeNavigate2Event)
    Public Delegate Sub DWebBrowserEvents2_NewWindow2EventHandler(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NewWindow2Event)
    Public Delegate Sub DWebBrowserEvents2_NewWindow3EventHandler(ByVal sender As Object, ByVal e As DWebBrowserEvents2_NewWindow3Event)
    Public Delegate Sub DWebBrowserEvents2_StatusTextChangeEventHandler(ByVal sender As Object, ByVal e As DWebBrowserEvents2_StatusTextChangeEvent)

End Namespace
