' Test helpers: the programs' windows live on one UI thread of their own for the whole run, each
' message box they show is recorded and answered, and their controls and handlers are reached by name.
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

Public Module Ui
    Private UiThread As Thread
    Private Context As SynchronizationContext
    Private ReadOnly Hooks As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private ReadOnly Seen As New HashSet(Of Form)

    ''' <summary>Texts of the message boxes shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Answers for the next message boxes; when none is queued a box gets its first button.</summary>
    Public ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>Exceptions that escaped the programs' event handlers.</summary>
    Public ReadOnly Errors As New List(Of Exception)

    ''' <summary>The install folder the programs run from: the folder of the test runner.</summary>
    Public ReadOnly Property Install As String
        Get
            Return Application.StartupPath
        End Get
    End Property

    ''' <summary>Runs body on the UI thread and waits for it; its exception is thrown here.</summary>
    Public Sub Run(ByVal body As Action, Optional ByVal timeoutSeconds As Integer = 180)
        Start()
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEvent(False)
        Context.Post(Sub(state)
                         Try
                             body()
                         Catch ex As Exception
                             failure = ex
                         Finally
                             done.Set()
                         End Try
                     End Sub, Nothing)
        If Not done.WaitOne(timeoutSeconds * 1000) Then Throw New TimeoutException("the UI thread did not finish; messages: " & String.Join(" | ", Messages))
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Pumps the UI thread's messages until cond holds; False when the time runs out.</summary>
    Public Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal timeoutMs As Integer = 30000) As Boolean
        Dim limit As DateTime = DateTime.Now.AddMilliseconds(timeoutMs)
        Do
            If cond() Then Return True
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While DateTime.Now < limit
        Return cond()
    End Function

    ''' <summary>Pumps the UI thread's messages for a while.</summary>
    Public Sub Pump(Optional ByVal ms As Integer = 300)
        WaitFor(Function() False, ms)
    End Sub

    ''' <summary>Runs act once on the next form of type T that is shown (a dialog, while it is modal).</summary>
    Public Sub OnShown(Of T As Form)(ByVal act As Action(Of T))
        SyncLock Hooks
            Hooks.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) act(CType(f, T))))
        End SyncLock
    End Sub

    ''' <summary>The first cells of the rows that have a cell laid out off their own row.</summary>
    Public Function OffRow(ByVal list As ListView) As String()
        Return list.Items.Cast(Of ListViewItem).Where(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Any(Function(c) c.Bounds.Y <> i.Bounds.Y)).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>Forgets the messages, answers, errors and hooks of the test before.</summary>
    Public Sub Reset()
        Messages.Clear()
        Answers.Clear()
        Errors.Clear()
        Seen.Clear()
        SyncLock Hooks
            Hooks.Clear()
        End SyncLock
    End Sub

    ''' <summary>Ends the programs started from the install folder with the given executable, waiting up to 30 s
    ''' for one to be seen; gives how many were ended.</summary>
    Public Function EndStarted(ByVal exe As String) As Integer
        Dim count As Integer = 0
        Dim limit As DateTime = DateTime.Now.AddSeconds(30)
        Do
            For Each dir As String In Directory.GetDirectories("/proc")
                Dim cmd As String = ""
                Try
                    cmd = File.ReadAllText(Path.Combine(dir, "cmdline"))
                Catch
                End Try
                If cmd.Contains(Install) AndAlso (cmd.Contains("/" & exe) OrElse cmd.Contains("\" & exe)) Then
                    Process.GetProcessById(CInt(Path.GetFileName(dir))).Kill()
                    count += 1
                End If
            Next
            If count > 0 Then Return count
            Thread.Sleep(200)
        Loop While DateTime.Now < limit
        Return count
    End Function

    ''' <summary>Empties the install folder's Data folder and removes the licence file.</summary>
    Public Sub FreshData()
        Dim data As String = Path.Combine(Install, "Data")
        If Directory.Exists(data) Then Directory.Delete(data, True)
        Directory.CreateDirectory(data)
        File.Delete(Path.Combine(Install, "Regist.dat"))
        File.Delete(Path.Combine(Install, "Buffer.html"))
    End Sub

    ''' <summary>A member of obj by name, public or not: a control, a field or a property.</summary>
    Public Function [Get](ByVal obj As Object, ByVal name As String) As Object
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase
        Dim t As Type = obj.GetType()
        Do While t IsNot Nothing
            Dim p As PropertyInfo = t.GetProperty(name, flags Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(obj, Nothing)
            Dim f As FieldInfo = t.GetField(name, flags Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(obj)
            t = t.BaseType
        Loop
        Throw New MissingMemberException(obj.GetType().Name, name)
    End Function

    ''' <summary>Sets a field of obj by name, public or not.</summary>
    Public Sub [Set](ByVal obj As Object, ByVal name As String, ByVal value As Object)
        obj.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).SetValue(obj, value)
    End Sub

    ''' <summary>Calls a method of obj by name, public or not.</summary>
    Public Function [Call](ByVal obj As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Dim m As MethodInfo = obj.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Try
            Return m.Invoke(obj, args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    ''' <summary>Clicks a button or menu item of form by name, as the user does.</summary>
    Public Sub Click(ByVal form As Object, ByVal name As String)
        Dim target As Object = [Get](form, name)
        If TypeOf target Is MenuItem Then
            CType(target, MenuItem).PerformClick()
        ElseIf TypeOf target Is ToolStripItem Then
            CType(target, ToolStripItem).PerformClick()
        Else
            CType(target, Button).PerformClick()
        End If
    End Sub

    Private Sub Start()
        If UiThread IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        UiThread = New Thread(Sub()
                                  Application.SetUnhandledExceptionMode(UnhandledExceptionMode.CatchException)
                                  AddHandler Application.ThreadException, Sub(s, e) Errors.Add(e.Exception)
                                  Context = New WindowsFormsSynchronizationContext()
                                  SynchronizationContext.SetSynchronizationContext(Context)
                                  Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                                  AddHandler timer.Tick, AddressOf Watch
                                  timer.Start()
                                  ready.Set()
                                  Application.Run()
                              End Sub)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        ready.WaitOne()
    End Sub

    ' Answers the message boxes that are open and runs the hooks of the forms that were shown.
    Private Sub Watch(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In New ArrayList(Application.OpenForms)
            If Not f.Visible Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                If Not Seen.Add(f) Then Continue For
                Messages.Add(CStr([Get](f, "msgbox_text")))
                Dim buttons As MessageBoxButtons = CType([Get](f, "msgbox_buttons"), MessageBoxButtons)
                Dim answer As DialogResult
                If Answers.Count > 0 Then
                    answer = Answers.Dequeue()
                ElseIf buttons = MessageBoxButtons.YesNo OrElse buttons = MessageBoxButtons.YesNoCancel Then
                    answer = DialogResult.Yes
                Else
                    answer = DialogResult.OK
                End If
                f.DialogResult = answer
                Continue For
            End If
            Dim hook As Action(Of Form) = Nothing
            SyncLock Hooks
                Dim i As Integer = Hooks.FindIndex(Function(h) h.Key.IsInstanceOfType(f))
                If i >= 0 AndAlso Not Seen.Contains(f) Then
                    hook = Hooks(i).Value
                    Hooks.RemoveAt(i)
                End If
            End SyncLock
            If hook IsNot Nothing Then
                Seen.Add(f)
                ' Posted, so that the watch goes on answering the boxes the hook brings up.
                Context.Post(Sub(state) hook(f), Nothing)
            End If
        Next
    End Sub
End Module

''' <summary>Files the programs find in their Data folder, written as the editor writes them.</summary>
Public Module Fixtures
    ''' <summary>Writes Data\setting.xml with the given account, the way the editor's settings dialog saves it.</summary>
    Public Sub WriteSetting(ByVal user As String, ByVal password As String, Optional ByVal endingConfirm As Boolean = True)
        Dim sd As New AuctionMagic.SettingData With {.UserID = user, .Password = password, .CheckEndingConfirm = endingConfirm}
        For i As Integer = 0 To 9
            sd.BankName(i) = "" : sd.ShipName(i) = "" : sd.ShipLink(i) = ""
            If i < 4 Then sd.PayMethod(i) = ""
        Next
        Using fs As New FileStream(Path.Combine(Ui.Install, "Data", "setting.xml"), FileMode.Create)
            Dim xs As New Xml.Serialization.XmlSerializer(GetType(AuctionMagic.SettingData))
            xs.Serialize(fs, sd)
        End Using
    End Sub

    ''' <summary>Opens the editor's window (on the UI thread), choosing the free edition when it asks.</summary>
    Public Function OpenEditor() As AuctionMagic.MainForm
        If Not File.Exists(Path.Combine(Ui.Install, "Regist.dat")) Then Ui.Answers.Enqueue(DialogResult.Yes)
        Dim form As New AuctionMagic.MainForm()
        form.Show()
        Assert.True(Ui.WaitFor(Function() form.Text.StartsWith("おまかせ君エディター 1.80")))
        Return form
    End Function

    ''' <summary>Opens the manager's window (on the UI thread), choosing the free edition when it asks.</summary>
    Public Function OpenManager() As AuctionMagicManager.MainForm
        If Not File.Exists(Path.Combine(Ui.Install, "Regist.dat")) Then Ui.Answers.Enqueue(DialogResult.Yes)
        Dim form As New AuctionMagicManager.MainForm()
        form.Show()
        Assert.True(Ui.WaitFor(Function() form.Text.EndsWith(" FreeEdition")))
        Return form
    End Function
End Module

''' <summary>
''' The stand-in site for one test (Using New Site(data)): started from the install folder on a free port
''' with the account seller / secret (as Fixtures.WriteSetting writes by default) and the given data file
''' lines (README), the stand-in browser pointed at it; stopped at the end.
''' </summary>
Public NotInheritable Class Site
    Implements IDisposable
    Private ReadOnly Server As Process
    Public ReadOnly Url As String

    Public Sub New(Optional ByVal data As String = "", Optional ByVal user As String = "seller", Optional ByVal password As String = "secret")
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, data)
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim start As New ProcessStartInfo("mono", String.Format("""{0}"" --port {1} --user {2} --password {3} --data ""{4}""", Path.Combine(Ui.Install, "AuctionSite.exe"), port, user, password, file)) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Server = Process.Start(start)
        If Server.StandardOutput.ReadLine() Is Nothing Then Throw New InvalidOperationException("the stand-in site did not start")
        Url = "http://127.0.0.1:" & port & "/"
        Environment.SetEnvironmentVariable("AUCTION_SITE", Url)
    End Sub

    ''' <summary>The auction's page as the site serves it now.</summary>
    Public Function AuctionPage(ByVal id As String) As String
        Using web As New Net.WebClient With {.Proxy = New Net.WebProxy(Url)}
            Return Text.Encoding.GetEncoding("euc-jp").GetString(web.DownloadData("http://page.auctions.yahoo.co.jp/jp/auction/" & id))
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Server.Kill()
        Server.WaitForExit()
    End Sub
End Class
