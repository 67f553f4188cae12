Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Keeps the editor window's size, location and state in Data\AppSetting.xml from one run to the
''' next, the way the manager's FormsInfo keeps its own window.
''' </summary>
Public Class AppSetting
    Public Size As System.Drawing.Size
    Public Location As System.Drawing.Point
    Public WindowState As FormWindowState

    Private Shared Function FilePath() As String
        Return Application.StartupPath & "\Data\AppSetting.xml"
    End Function

    Public Sub LoadAppSetting(ByVal frm As MainForm)
        ' Without a saved file the form keeps its designer size, position and state.
        If Not File.Exists(FilePath()) Then Exit Sub
        Try
            Dim saved As AppSetting
            Using fs As New FileStream(FilePath(), FileMode.Open, FileAccess.Read)
                ' Loading reads into a separate instance, so this object's own fields stay as they
                ' were; only SaveAppSetting fills them.
                saved = CType(New XmlSerializer(GetType(AppSetting)).Deserialize(fs), AppSetting)
            End Using
            '最小化で終了していた場合以外状態を復元
            If saved.WindowState <> FormWindowState.Minimized Then
                frm.Size = saved.Size
                frm.Location = saved.Location
                frm.WindowState = saved.WindowState
            End If
        Catch
            '壊れたファイルはデザイナの配置のまま
        End Try
    End Sub

    ''' <summary>
    ''' The fields are filled from the form first, so the file always holds the window as it is at
    ''' save time.
    ''' </summary>
    Public Sub SaveAppSetting(ByVal frm As MainForm)
        Size = frm.Size
        Location = frm.Location
        WindowState = frm.WindowState
        Try
            ' FileMode.Create replaces an older file. A failure such as a missing Data folder is
            ' swallowed, so saving never raises.
            Using fs As New FileStream(FilePath(), FileMode.Create)
                Dim xs As New XmlSerializer(GetType(AppSetting))
                ' Any other public field added to this class would be written and read back the
                ' same way.
                xs.Serialize(fs, Me)
            End Using
        Catch
        End Try
    End Sub
End Class
