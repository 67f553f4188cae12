''' <summary>
''' Extends the ActiveX web browser so that mouse clicks are reported through its own MouseClick
''' event, with the side buttons mapped to back and forward navigation. WndProc treats the
''' mouse-activate message as a click and polls each button's current state. For each button that is
''' held it calls OnMouseClick, which navigates for XButton1 or XButton2 and then raises the event.
''' BrowserWrapper sets itself as the OLE client site of a given browser so that it can answer the
''' ambient download-control property with a fixed flag value.
''' </summary>
Public Class CustomWebBrowser
    Inherits AxSHDocVw.AxWebBrowser

    Public Event MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    Public Enum VirtualKeyCodes
        VK_LBUTTON = 1
        VK_RBUTTON = 2
        VK_MBUTTON = 4
        VK_XBUTTON1 = 5
        VK_XBUTTON2 = 6
    End Enum

    ''' <summary>
    ''' Win32 call; a negative Int16 means the sign bit is set, which marks the key or button as
    ''' down right now.
    ''' </summary>
    Declare Function GetAsyncKeyState Lib "user32" (ByVal vKey As VirtualKeyCodes) As Int16

    ''' <summary>
    ''' Any exception from navigation is swallowed so that the MouseClick event is still raised for
    ''' every button.
    ''' </summary>
    Private Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If e.Button = System.Windows.Forms.MouseButtons.XButton1 Then
                MyBase.GoBack()
            End If
            If e.Button = System.Windows.Forms.MouseButtons.XButton2 Then
                MyBase.GoForward()
            End If
        Catch ex As Exception
        End Try
        RaiseEvent MouseClick(Me, e)

    End Sub

    ''' <summary>
    ''' Positions come from Control.MousePosition, so the event carries screen coordinates, not
    ''' client ones; the click count is always 1 and the wheel delta 0.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_MOUSEACTIVATE As Integer = &H21

        If m.Msg = WM_MOUSEACTIVATE Then

            'Parentの方にクリック通知があった際に
            '非ActiveXなコントロールでもクリックを検出できるようにします。
            Dim Xpos As Integer = System.Windows.Forms.Control.MousePosition.X
            Dim Ypos As Integer = System.Windows.Forms.Control.MousePosition.Y

            Dim lRet As Int16

            ' Each button is tested on its own, so one activation can raise several clicks. Only the
            ' high bit (held down now) counts, not the bit of a press since the previous call.
            lRet = GetAsyncKeyState(VirtualKeyCodes.VK_LBUTTON)
            If lRet < 0 Then
                OnMouseClick( _
                         New System.Windows.Forms.MouseEventArgs( _
                          System.Windows.Forms.MouseButtons.Left, 1, Xpos, Ypos, 0))
            End If

            lRet = GetAsyncKeyState(VirtualKeyCodes.VK_RBUTTON)
            If lRet < 0 Then
                OnMouseClick( _
                         New System.Windows.Forms.MouseEventArgs( _
                          System.Windows.Forms.MouseButtons.Right, 1, Xpos, Ypos, 0))
            End If

            lRet = GetAsyncKeyState(VirtualKeyCodes.VK_MBUTTON)
            If lRet < 0 Then
                OnMouseClick( _
                         New System.Windows.Forms.MouseEventArgs( _
                          System.Windows.Forms.MouseButtons.Middle, 1, Xpos, Ypos, 0))
            End If

            lRet = GetAsyncKeyState(VirtualKeyCodes.VK_XBUTTON1)
            If lRet < 0 Then
                OnMouseClick( _
                         New System.Windows.Forms.MouseEventArgs( _
                          System.Windows.Forms.MouseButtons.XButton1, 1, Xpos, Ypos, 0))
            End If

            lRet = GetAsyncKeyState(VirtualKeyCodes.VK_XBUTTON2)
            If lRet < 0 Then
                OnMouseClick( _
                         New System.Windows.Forms.MouseEventArgs( _
                          System.Windows.Forms.MouseButtons.XButton2, 1, Xpos, Ypos, 0))
            End If
        End If
        ' The message is always passed on, so normal activation still happens after the click
        ' events.
        MyBase.WndProc(m)
    End Sub

End Class

'--------------------------
' Browser Wrapper
'--------------------------
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDispatch)> _
Public Class BrowserWrapper
    Inherits System.Windows.Forms.Control
    Implements IOleClientSite
#Region "Constructor"
    ''' <summary>
    ''' Public so that callers can reach the wrapped browser; OnAmbientPropertyChanged also goes
    ''' through it.
    ''' </summary>
    Public AxWebBrowser As AxSHDocVw.AxWebBrowser
    Private Const DISPID_AMBIENT_DLCONTROL As Integer = -5512

    ''' <summary>
    ''' Registers this control as the client site of the browser's underlying OCX through
    ''' IOleObject.SetClientSite, so the browser queries this object for ambient properties. The
    ''' cast needs the OCX to exist already.
    ''' </summary>
    Public Sub New(ByVal WebBrowser As AxSHDocVw.AxWebBrowser)
        AxWebBrowser = WebBrowser

        CType(AxWebBrowser.GetOcx, IOleObject).SetClientSite(Me)
    End Sub

#End Region

#Region " IOleClientSite implementation "

    ''' <summary>
    ''' Returns itself as the container; the other IOleClientSite members are empty, so save, show
    ''' and layout requests do nothing.
    ''' </summary>
    Private Sub GetContainer(ByRef ppContainer As Object) Implements IOleClientSite.GetContainer
        ppContainer = Me
    End Sub

    Private Sub GetMoniker(ByVal dwAssign As Integer, ByVal dwWhichMoniker As Integer, ByRef ppmk As Object) Implements IOleClientSite.GetMoniker
    End Sub

    Private Sub OnShowWindow(ByVal fShow As Boolean) Implements IOleClientSite.OnShowWindow
    End Sub

    Private Sub RequestNewObjectLayout() Implements IOleClientSite.RequestNewObjectLayout
    End Sub

    Private Sub SaveObject() Implements IOleClientSite.SaveObject
    End Sub

    Private Sub ShowObject() Implements IOleClientSite.ShowObject
    End Sub

#End Region

#Region " AmbientProperty implementation 2005.07.11追加 "

    ''' <summary>
    ''' The AutoDispatch class interface exposes this function over IDispatch under the ambient
    ''' download-control DISPID, so the browser gets this fixed value when it asks for that
    ''' property.
    ''' </summary>
    <System.Runtime.InteropServices.DispId(DISPID_AMBIENT_DLCONTROL)> Public Function DispidAmbientDlcontrol() As Integer
        Return &H40001E00
    End Function

    ''' <summary>
    ''' Tells the browser that the ambient download-control property changed, so it queries
    ''' DispidAmbientDlcontrol again.
    ''' </summary>
    Private Sub OnAmbientPropertyChanged()
        CType(AxWebBrowser.Application, IOleControl).OnAmbientPropertyChange(DISPID_AMBIENT_DLCONTROL)
    End Sub

#End Region

End Class
