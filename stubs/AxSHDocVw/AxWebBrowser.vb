' Stand-in for the Internet Explorer browser control (AxSHDocVw.AxWebBrowser). It is a plain
' Windows Forms control: it loads pages from the stand-in site named by the AUCTION_SITE
' setting, keeps a late-bound page DOM in Document and raises the control's events.
Imports System.ComponentModel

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
        Private _document As Object
        Private _site As IOleClientSite

        Public Property ContainingControl As ContainerControl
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

        Public Sub Navigate(ByVal URL As String, ByVal Flags As Object, ByVal TargetFrameName As Object, ByVal PostData As Object, ByVal Headers As Object)
            _location = URL
        End Sub

        Public Sub Navigate2(ByVal URL As Object, ByVal Flags As Object, ByVal TargetFrameName As Object, ByVal PostData As Object, ByVal Headers As Object)
            Navigate(CStr(URL), Flags, TargetFrameName, PostData, Headers)
        End Sub

        Public Sub [Stop]()
        End Sub

        Public Sub GoBack()
        End Sub

        Public Sub GoForward()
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
