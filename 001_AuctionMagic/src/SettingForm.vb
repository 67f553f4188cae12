' Edits the settings kept in Data/setting.xml and pushes them into the MainForm passed to the
' constructor. On load it records the selected positions of the main window's shiplist7 to
' shiplist10, reads the file through LoadXML (which falls back to built-in defaults when the file
' is absent), and fills the controls with setForm. On closing it checks text lengths first and
' cancels the close if any field is too long; otherwise it copies the controls into the main
' window (reloadForm), then into sd (getForm), and writes sd back with SaveXML. LoadFailed links
' the two handlers: when loading throws, closing skips the copies and the save.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.IO
Partial Public Class SettingForm

	''' <summary>
	''' The main window reference must be non-null before the form loads, because the Load handler
	''' reads its combo boxes and the Closing handler writes into its controls.
	''' </summary>
	Public Sub New(ByVal frm As MainForm)
		MyBase.New()
		InitializeComponent()
		Me.frm = frm
    End Sub
    ''' <summary>
    ''' Holds the settings being edited. LoadXML's result replaces it on load, and getForm writes
    ''' into its arrays in place just before SaveXML serializes it.
    ''' </summary>
    Dim sd As New SettingData
    Dim frm As MainForm
    
    ''' <summary>
    ''' Four slots, 0 to 3, for shiplist7 to shiplist10. reloadForm clears and refills those lists,
    ''' so it needs these saved positions to reselect the same entries.
    ''' </summary>
    Dim ComboboxPos(3) As Integer
    ' Set when setting.xml could not be read, so that closing writes nothing back.
    Dim LoadFailed As Boolean

    Private Sub SettingForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' An empty list gives -1 here, and writing -1 back later simply leaves the refilled
            ' list with no selection.
            ComboboxPos(0) = frm.shiplist7.SelectedIndex
            ComboboxPos(1) = frm.shiplist8.SelectedIndex
            ComboboxPos(2) = frm.shiplist9.SelectedIndex
            ComboboxPos(3) = frm.shiplist10.SelectedIndex
            ' Loading happens after the list positions are captured. A load failure skips setForm,
            ' and the error is shown; the blank controls then reach neither the main window nor
            ' the file.
            sd = LoadXML(Application.StartupPath & "/Data/setting.xml")
            setForm()
        Catch ex As Exception
            LoadFailed = True
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

#Region "入力された文字の制限"
    ''' <summary>
    ''' A field passes if it takes at most 30 bytes in Shift_JIS, so 15 full-width characters or up
    ''' to 30 half-width ones. A 5-character full-width name is 10 bytes and passes; 16 full-width
    ''' characters make 32 bytes and fail. Only the payment, bank and shipping name boxes are
    ''' checked. UserId, Password and the ShipLink boxes are not checked.
    ''' </summary>
    Private Sub SettingForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Collects one line per oversized field, so the user sees every problem in one message
        ' instead of fixing them one close attempt at a time.
        Dim errors As String = ""
        '支払方法
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(PayMethod1.Text) > 30 Then
            errors += "・支払方法1を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(PayMethod2.Text) > 30 Then
            errors += "・支払方法2を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(PayMethod3.Text) > 30 Then
            errors += "・支払方法3を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(PayMethod4.Text) > 30 Then
            errors += "・支払方法4を15文字以内で入力してください。" & vbNewLine
        End If

        '振込先
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(BankName1.Text) > 30 Then
            errors += "・振込先1を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(BankName2.Text) > 30 Then
            errors += "・振込先2を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(BankName3.Text) > 30 Then
            errors += "・振込先3を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(BankName4.Text) > 30 Then
            errors += "・振込先4を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(BankName5.Text) > 30 Then
            errors += "・振込先5を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(BankName6.Text) > 30 Then
            errors += "・振込先6を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(BankName7.Text) > 30 Then
            errors += "・振込先7を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(BankName8.Text) > 30 Then
            errors += "・振込先8を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(BankName9.Text) > 30 Then
            errors += "・振込先9を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(BankName10.Text) > 30 Then
            errors += "・振込先10を15文字以内で入力してください。" & vbNewLine
        End If
        '配送方法
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ShipName1.Text) > 30 Then
            errors += "・配送方法1を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ShipName2.Text) > 30 Then
            errors += "・配送方法2を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ShipName3.Text) > 30 Then
            errors += "・配送方法3を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ShipName4.Text) > 30 Then
            errors += "・配送方法4を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ShipName5.Text) > 30 Then
            errors += "・配送方法5を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ShipName6.Text) > 30 Then
            errors += "・配送方法6を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ShipName7.Text) > 30 Then
            errors += "・配送方法7を15文字以内で入力してください。" & vbNewLine
        End If

        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ShipName8.Text) > 30 Then
            errors += "・配送方法8を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ShipName9.Text) > 30 Then
            errors += "・配送方法9を15文字以内で入力してください。" & vbNewLine
        End If
        If System.Text.Encoding.GetEncoding("Shift_JIS").GetByteCount(ShipName10.Text) > 30 Then
            errors += "・配送方法10を15文字以内で入力してください。" & vbNewLine
        End If

        If errors <> "" Then
            MessageBox.Show(errors, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Cancelling keeps the form open with the user's edits intact. Nothing has been copied
            ' to the main window or saved at this point.
            e.Cancel = True
            Return
        End If

        ' After a failed load, the controls never received file data, so the form closes without
        ' overwriting the main window or the file with those blank values.
        If LoadFailed Then Return

        ' All three steps share one Try, so an exception in reloadForm or getForm skips the save.
        ' The error is only shown and the close is not cancelled.
        Try
            reloadForm()
            getForm()
            SaveXML(Application.StartupPath & "/Data/setting.xml", sd)
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Copies sd into the controls, with array index i going to the control numbered i+1. PayMethod
    ''' needs at least four entries and BankName, ShipName and ShipLink need ten each. A shorter
    ''' array throws IndexOutOfRangeException, which the Load handler catches, setting LoadFailed.
    ''' </summary>
    Private Sub setForm()
        UserId.Text = sd.UserID
        Password.Text = sd.Password

        EndingConfirm.Checked = sd.CheckEndingConfirm
        FinalConfirm.Checked = sd.CheckFinalConfirm

        PayMethod1.Text = sd.PayMethod(0)
        PayMethod2.Text = sd.PayMethod(1)
        PayMethod3.Text = sd.PayMethod(2)
        PayMethod4.Text = sd.PayMethod(3)

        BankName1.Text = sd.BankName(0)
        BankName2.Text = sd.BankName(1)
        BankName3.Text = sd.BankName(2)
        BankName4.Text = sd.BankName(3)
        BankName5.Text = sd.BankName(4)
        BankName6.Text = sd.BankName(5)
        BankName7.Text = sd.BankName(6)
        BankName8.Text = sd.BankName(7)
        BankName9.Text = sd.BankName(8)
        BankName10.Text = sd.BankName(9)

        ShipName1.Text = sd.ShipName(0)
        ShipName2.Text = sd.ShipName(1)
        ShipName3.Text = sd.ShipName(2)
        ShipName4.Text = sd.ShipName(3)
        ShipName5.Text = sd.ShipName(4)
        ShipName6.Text = sd.ShipName(5)
        ShipName7.Text = sd.ShipName(6)
        ShipName8.Text = sd.ShipName(7)
        ShipName9.Text = sd.ShipName(8)
        ShipName10.Text = sd.ShipName(9)

        ShipLink1.Text = sd.ShipLink(0)
        ShipLink2.Text = sd.ShipLink(1)
        ShipLink3.Text = sd.ShipLink(2)
        ShipLink4.Text = sd.ShipLink(3)
        ShipLink5.Text = sd.ShipLink(4)
        ShipLink6.Text = sd.ShipLink(5)
        ShipLink7.Text = sd.ShipLink(6)
        ShipLink8.Text = sd.ShipLink(7)
        ShipLink9.Text = sd.ShipLink(8)
        ShipLink10.Text = sd.ShipLink(9)
    End Sub

    ''' <summary>
    ''' The mirror of setForm. It overwrites every entry setForm reads, so sd ends up holding
    ''' exactly what the controls show.
    ''' </summary>
    Private Sub getForm()
        sd.UserID = UserId.Text
        sd.Password = Password.Text

        sd.CheckEndingConfirm = EndingConfirm.Checked
        sd.CheckFinalConfirm = FinalConfirm.Checked

        sd.PayMethod(0) = PayMethod1.Text
        sd.PayMethod(1) = PayMethod2.Text
        sd.PayMethod(2) = PayMethod3.Text
        sd.PayMethod(3) = PayMethod4.Text
        sd.BankName(0) = BankName1.Text
        sd.BankName(1) = BankName2.Text
        sd.BankName(2) = BankName3.Text
        sd.BankName(3) = BankName4.Text
        sd.BankName(4) = BankName5.Text
        sd.BankName(5) = BankName6.Text
        sd.BankName(6) = BankName7.Text
        sd.BankName(7) = BankName8.Text
        sd.BankName(8) = BankName9.Text
        sd.BankName(9) = BankName10.Text

        sd.ShipName(0) = ShipName1.Text
        sd.ShipName(1) = ShipName2.Text
        sd.ShipName(2) = ShipName3.Text
        sd.ShipName(3) = ShipName4.Text
        sd.ShipName(4) = ShipName5.Text
        sd.ShipName(5) = ShipName6.Text
        sd.ShipName(6) = ShipName7.Text
        sd.ShipName(7) = ShipName8.Text
        sd.ShipName(8) = ShipName9.Text
        sd.ShipName(9) = ShipName10.Text

        sd.ShipLink(0) = ShipLink1.Text
        sd.ShipLink(1) = ShipLink2.Text
        sd.ShipLink(2) = ShipLink3.Text
        sd.ShipLink(3) = ShipLink4.Text
        sd.ShipLink(4) = ShipLink5.Text
        sd.ShipLink(5) = ShipLink6.Text
        sd.ShipLink(6) = ShipLink7.Text
        sd.ShipLink(7) = ShipLink8.Text
        sd.ShipLink(8) = ShipLink9.Text
        sd.ShipLink(9) = ShipLink10.Text
    End Sub

    ''' <summary>
    ''' Writes the edited values straight into the main window's controls and fields, matched by
    ''' position rather than by control name. Bank names 1 to 5 go to chkaspj8, chkaspj9, chkaspj2,
    ''' chkaspj11 and chkaspj10 in that order, and 6 to 10 go to bkname6 to bkname10. Each shipping
    ''' name goes to both a shipname and a shiplabel control.
    ''' </summary>
    Private Sub reloadForm()
        frm.UserID = UserId.Text
        frm.Password = Password.Text
        frm.EndingConfirm = EndingConfirm.Checked
        frm.FinalCheck.Checked = FinalConfirm.Checked


        frm.paymethod1.Text = PayMethod1.Text
        frm.paymethod2.Text = PayMethod2.Text
        frm.paymethod3.Text = PayMethod3.Text
        frm.paymethod4.Text = PayMethod4.Text


        frm.chkaspj8.Text = BankName1.Text
        frm.chkaspj9.Text = BankName2.Text
        frm.chkaspj2.Text = BankName3.Text
        frm.chkaspj11.Text = BankName4.Text
        frm.chkaspj10.Text = BankName5.Text
        frm.bkname6.Text = BankName6.Text
        frm.bkname7.Text = BankName7.Text
        frm.bkname8.Text = BankName8.Text
        frm.bkname9.Text = BankName9.Text
        frm.bkname10.Text = BankName10.Text

        frm.shipname1.Text = ShipName1.Text
        frm.shipname2.Text = ShipName2.Text
        frm.shipname3.Text = ShipName3.Text
        frm.shipname4.Text = ShipName4.Text
        frm.shipname5.Text = ShipName5.Text
        frm.shipname6.Text = ShipName6.Text
        frm.shipname7.Text = ShipName7.Text
        frm.shipname8.Text = ShipName8.Text
        frm.shipname9.Text = ShipName9.Text
        frm.shipname10.Text = ShipName10.Text

        frm.shiplabel1.Text = ShipName1.Text
        frm.shiplabel2.Text = ShipName2.Text
        frm.shiplabel3.Text = ShipName3.Text
        frm.shiplabel4.Text = ShipName4.Text
        frm.shiplabel5.Text = ShipName5.Text
        frm.shiplabel6.Text = ShipName6.Text
        frm.shiplabel7.Text = ShipName7.Text
        frm.shiplabel8.Text = ShipName8.Text
        frm.shiplabel9.Text = ShipName9.Text
        frm.shiplabel10.Text = ShipName10.Text

        ' Every link text first lands in shipvalue and frm.ShipLink as typed. For slots 7 to 10,
        ' the block below may then clear the shipvalue text again.
        frm.shipvalue1.Text = ShipLink1.Text
        frm.shipvalue2.Text = ShipLink2.Text
        frm.shipvalue3.Text = ShipLink3.Text
        frm.shipvalue4.Text = ShipLink4.Text
        frm.shipvalue5.Text = ShipLink5.Text
        frm.shipvalue6.Text = ShipLink6.Text
        frm.shipvalue7.Text = ShipLink7.Text
        frm.shipvalue8.Text = ShipLink8.Text
        frm.shipvalue9.Text = ShipLink9.Text
        frm.shipvalue10.Text = ShipLink10.Text

        frm.ShipLink(0) = ShipLink1.Text
        frm.ShipLink(1) = ShipLink2.Text
        frm.ShipLink(2) = ShipLink3.Text
        frm.ShipLink(3) = ShipLink4.Text
        frm.ShipLink(4) = ShipLink5.Text
        frm.ShipLink(5) = ShipLink6.Text
        frm.ShipLink(6) = ShipLink7.Text
        frm.ShipLink(7) = ShipLink8.Text
        frm.ShipLink(8) = ShipLink9.Text
        frm.ShipLink(9) = ShipLink10.Text

        Dim str7() As String
        Dim str8() As String
        Dim str9() As String
        Dim str10() As String

        ' Without a comma, the list is disabled but its old items are left in place, and shipvalue
        ' keeps the raw text.
        If ShipLink7.Text.IndexOf(",") <> -1 Then
            frm.shiplist7.Items.Clear()
            str7 = ShipLink7.Text.Split(","c)
            frm.shiplist7.Items.AddRange(str7)
            frm.shiplist7.Enabled = True
            frm.shipvalue7.Text = ""
            Try
                ' Reselects the position captured on load. If the new list is shorter, for example
                ' a saved index of 5 after the text shrinks to "350,500", the setter throws
                ' ArgumentOutOfRangeException. The empty Catch swallows it and the list stays
                ' unselected after Clear.
                frm.shiplist7.SelectedIndex = ComboboxPos(0)
            Catch
            End Try
        Else
            frm.shiplist7.Enabled = False
        End If
        If ShipLink8.Text.IndexOf(",") <> -1 Then
            frm.shiplist8.Items.Clear()
            str8 = ShipLink8.Text.Split(","c)
            frm.shiplist8.Items.AddRange(str8)
            frm.shiplist8.Enabled = True
            frm.shipvalue8.Text = ""
            Try
                frm.shiplist8.SelectedIndex = ComboboxPos(1)
            Catch
            End Try
        Else
            frm.shiplist8.Enabled = False
        End If
        If ShipLink9.Text.IndexOf(",") <> -1 Then
            frm.shiplist9.Items.Clear()
            str9 = ShipLink9.Text.Split(","c)
            frm.shiplist9.Items.AddRange(str9)
            frm.shiplist9.Enabled = True
            frm.shipvalue9.Text = ""
            Try
                frm.shiplist9.SelectedIndex = ComboboxPos(2)
            Catch
            End Try
        Else
            frm.shiplist9.Enabled = False
        End If
        If ShipLink10.Text.IndexOf(",") <> -1 Then
            frm.shiplist10.Items.Clear()
            str10 = ShipLink10.Text.Split(","c)
            frm.shiplist10.Items.AddRange(str10)
            frm.shiplist10.Enabled = True
            frm.shipvalue10.Text = ""
            Try
                frm.shiplist10.SelectedIndex = ComboboxPos(3)
            Catch
            End Try
        Else
            frm.shiplist10.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' If the file exists, it is deserialized into a SettingData. Any read or format error
    ''' propagates to the caller after the Finally has closed the stream, and in the Load handler
    ''' that sets LoadFailed. If the file is missing, defaults are written into a new SettingData
    ''' instead.
    ''' </summary>
    Public Function LoadXML(ByVal FilePath As String) As SettingData
        Dim reSettingData As New SettingData
        If System.IO.File.Exists(FilePath) Then
            Dim fs As New System.IO.FileStream(FilePath, System.IO.FileMode.Open, System.IO.FileAccess.Read)

            Dim xs As New XmlSerializer(GetType(SettingData))
            Try
                reSettingData = CType(xs.Deserialize(fs), SettingData)
            Finally
                fs.Close()
            End Try
        Else
            ' Only the first five bank names, three payment methods and the ShipLink entries 4 to
            ' 9 get defaults. All other entries keep whatever a new SettingData starts with.
            reSettingData.BankName(0) = "楽天銀行"
            reSettingData.BankName(1) = "ジャパンネット銀行"
            reSettingData.BankName(2) = "ゆうちょ銀行"
            reSettingData.BankName(3) = "三菱東京UFJ銀行"
            reSettingData.BankName(4) = "みずほ銀行"


            reSettingData.PayMethod(0) = "商品券"
            reSettingData.PayMethod(1) = "図書券"
            reSettingData.PayMethod(2) = "切手"

            reSettingData.ShipName(0) = "クロネコ宅急便"
            reSettingData.ShipName(1) = "佐川急便"
            reSettingData.ShipName(2) = "ゆうパック"
            reSettingData.ShipName(3) = "オークションゆうパック"
            reSettingData.ShipName(4) = "ポスパケット"
            reSettingData.ShipName(5) = "定形郵便"
            reSettingData.ShipName(6) = "定形外郵便"
            reSettingData.ShipName(7) = "レターパック"
            reSettingData.ShipName(8) = "クロネコメール便"
            reSettingData.ShipName(9) = "ゆうメール"

            ' ShipLink(6) to ShipLink(9) contain commas, so reloadForm turns them into the choices
            ' for shiplist7 to shiplist10. For example, index 6 splits into eight items. The
            ' single numbers at indexes 4 and 5 stay plain text in shipvalue5 and shipvalue6.
            reSettingData.ShipLink(4) = "350"
            reSettingData.ShipLink(5) = "80"
            reSettingData.ShipLink(6) = "120,140,200,240,390,580,850,1150"
            reSettingData.ShipLink(7) = "350,500"
            reSettingData.ShipLink(8) = "80,160"
            reSettingData.ShipLink(9) = "180,210,290,340,450,590"
        End If
        Return reSettingData
    End Function

    ''' <summary>
    ''' FileMode.Create makes a new file or truncates an existing one before writing. The Data
    ''' folder must already exist, or the FileStream constructor throws, and the Closing handler
    ''' only displays that error. The function never assigns a result, so it returns Nothing, and
    ''' the caller ignores it.
    ''' </summary>
    Public Function SaveXML(ByVal FilePath As String, ByVal sd As SettingData) As Object
        Dim fs As New FileStream(FilePath, FileMode.Create)
        Dim xs As New XmlSerializer(GetType(SettingData))
        Try
            xs.Serialize(fs, sd)
        Finally
            ' Closing in Finally releases the file even when Serialize throws, so a later LoadXML
            ' on the next open is not blocked by a still-open handle.
            fs.Close()
        End Try
    End Function
End Class
