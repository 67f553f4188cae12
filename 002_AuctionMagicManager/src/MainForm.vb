' Defines the application's main window together with its entry point: Main starts a Windows Forms
' message loop on a new MainForm, whose constructor builds the controls. The controls are kept as
' WithEvents fields, so any method with a Handles clause on them is wired up automatically.
' Dispose releases the designer's component container before the base form. The private fields
' after the designer region hold the state the form keeps between events: login and retry
' counters, credentials, sort order, the startup directory, settings, the auction being printed
' and a browser wrapper.
Option Strict On
Option Explicit On 

Imports System.Collections
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports System.Web

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "
    ''' <summary>
    ''' A single-threaded apartment is required because Windows Forms and the COM-based ActiveX
    ''' browser control on this form only work on an STA thread; without this attribute the ActiveX
    ''' host fails when it is created.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' Run blocks and pumps messages until this form closes, so the process ends when the main
        ' window is closed.
        Application.Run(New MainForm())
    End Sub 'Main

    Public Sub New()
        ' The base Form must be constructed before InitializeComponent creates child controls and
        ' adds them to it.
        MyBase.New()

        InitializeComponent()
    End Sub

    'メモリリーク対策
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call, not during finalization, and
        ' it stays Nothing when no component on the form needed one, so both checks are required.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always called, even when disposing is False, so the base form still releases its window
        ' handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

    ' Windows フォーム デザイナが必要とします。
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Declaring the controls WithEvents lets handler methods attach through Handles clauses;
    ''' assigning a new instance to one of these fields moves the handlers to that instance.
    ''' </summary>
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem50 As System.Windows.Forms.MenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents MenuItem49 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem48 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem46 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem47 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem45 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem44 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents FileMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ReSubmitMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem_getReSubmitList1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_getReSubmitList2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_getSellingList As System.Windows.Forms.MenuItem
    Friend WithEvents ListView4 As System.Windows.Forms.ListView
    Friend WithEvents SellingMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Hosts the COM WebBrowser control through an ActiveX wrapper, which is why Main must run on
    ''' an STA thread.
    ''' </summary>
    Friend WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TreeMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem39 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem40 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem42 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem43 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem41 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader

#End Region

    '重複チェック用のコントロール
    Private CheckList As New Hashtable

    'ログイン時のボタン参照コントロール
    Private BrowserFlag As String = ""
    ''' <summary>
    ''' Integer fields start at 0 even without an initializer.
    ''' </summary>
    Private CurrentPage As Integer
    ''' <summary>
    ''' Incrementing this past Integer.MaxValue would throw, because Visual Basic checks integer
    ''' overflow by default.
    ''' </summary>
    Private LoginCounter As Integer = 0
    Private DummyChar As Int16
    ''' <summary>
    ''' Int16 tops out at 32767; an increment beyond that raises an OverflowException instead of
    ''' wrapping around.
    ''' </summary>
    Private RetryCounter As Int16 = 0

    ''' <summary>
    ''' UserId and Password start as Nothing rather than an empty string; with the = operator Visual
    ''' Basic treats Nothing as equal to "", but calling a method such as Length on them throws
    ''' until they are assigned.
    ''' </summary>
    Private UserId As String
    Private Password As String

    'ソーティング用
    Private Sorting As SortOrder

    ''' <summary>
    ''' The trailing separator lets file names be appended directly, for example a startup path of
    ''' C:\App becomes C:\App\ plus the file name. Inside this class this field hides
    ''' System.IO.Directory, so that type must be fully qualified here.
    ''' </summary>
    Friend Directory As String = System.Windows.Forms.Application.StartupPath & System.IO.Path.DirectorySeparatorChar

    'BMA情報（セッティング）
    Friend SettingData As SettingData

    'BMA情報（フォーム情報）
    Friend FormsInfo As New FormsInfo

    'プリント時のカレント情報
    Private CurrentAuction As SellingData

    ''' <summary>
    ''' Friend so other classes in the assembly can read or change it; it stays False unless
    ''' something assigns it.
    ''' </summary>
    Friend Edition As Boolean = False

    ''' <summary>
    ''' No instance is created here, so the field is Nothing until it is assigned, and any use
    ''' before that throws a NullReferenceException.
    ''' </summary>
    Private BrowserWrapper As BrowserWrapper

    ''' <summary>
    ''' Kept as text, so any comparison against another version string is an ordinal string
    ''' comparison, not a numeric one.
    ''' </summary>
    Private Version As String = "1.80"
End Class
