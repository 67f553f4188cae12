' Starts the application by running this form on a single-threaded apartment thread, builds its
' controls, and releases designer-held components on disposal. It also holds form-wide state such
' as the startup folder, retry and login counters, and default selling data.
Option Strict Off
Option Explicit On 
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports AxSHDocVw
Imports System.Web.HttpUtility

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    '共通項目
#Region " Windows フォーム デザイナで生成されたコード "
        ''' <summary>
        ''' COM-based controls, such as those from the imported AxSHDocVw library, need a
        ''' single-threaded apartment.
        ''' </summary>
        <STAThread()> _
        Public Shared Sub Main()
            Application.Run(New MainForm)
        End Sub

        Public Sub New()
            MyBase.New()
        
            'この呼び出しは Windows フォーム デザイナで必要です。
            InitializeComponent()
        
            'InitializeComponent() 呼び出しの後で初期化処理を追加します

        End Sub

        Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The container is released only on an explicit Dispose, and only if it exists.
            If disposing AndAlso Not (components Is Nothing) Then
                components.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

    Private WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
#End Region
#Region "変数"
    Private Version As String = "1.80"
    Private RetryCounter As Integer = 0
    Private CurrentFile As String = ""
    Friend EndingConfirm As Boolean = False
    ''' <summary>
    ''' VB bounds are inclusive, so this holds ten entries, indexes 0 to 9.
    ''' </summary>
    Friend ShipLink(9) As String '特定地域以外ヤフオクフラグ、入札者制限のため
    Private LoginCounter As Integer = 0 'Wend用
    Private DummyChar As Integer = 97
    Private BrowserFlag As String = "" '表示ブラウザの場所
    Private DefaultData As New SellingData
    ''' <summary>
    ''' Ends with a separator so file names can be appended directly.
    ''' </summary>
    Private Directory As String = Application.StartupPath & System.IO.Path.DirectorySeparatorChar
    Private Edition As Boolean = False
#End Region
End Class
