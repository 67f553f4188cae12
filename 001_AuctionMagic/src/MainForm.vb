Partial Public Class MainForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Every control here is declared WithEvents, so any Handles clause in this class follows the
    ''' field. Assigning a new control to one of these fields moves its handlers to the new instance
    ''' and detaches them from the old one. Renaming a field breaks every Handles clause and
    ''' assignment that names it.
    ''' </summary>
    Friend WithEvents Label30 As System.Windows.Forms.Label
    ''' <summary>
    ''' Numbered fields such as Label27 carry no order or position; where a control appears is set
    ''' by its Location, Dock and parent, so renumbering or reordering these declarations does not
    ''' move anything on screen.
    ''' </summary>
    Friend WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' A CheckBox reports Checked as True for both the Checked and Indeterminate states when
    ''' ThreeState is on, so code that must tell those apart has to read CheckState instead.
    ''' </summary>
    Friend WithEvents FinalCheck As System.Windows.Forms.CheckBox
    Friend WithEvents CategoryItemDown As System.Windows.Forms.Button
    Friend WithEvents CategoryItemUp As System.Windows.Forms.Button
    ''' <summary>
    ''' A MenuItem's place in a menu comes from its index in the parent's MenuItems collection, not
    ''' from the number in its name, so MenuItem20 may sit anywhere.
    ''' </summary>
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents DummyChk As System.Windows.Forms.CheckBox
    Friend WithEvents WarningMessage As System.Windows.Forms.Label
    Friend WithEvents OptionGift As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents SubmitButton As System.Windows.Forms.Button
    Friend WithEvents AucTitleLen As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Setting Value outside the Minimum..Maximum range throws ArgumentOutOfRangeException, so any
    ''' code that steps this bar must clamp or check first.
    ''' </summary>
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents AucCategory As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Column headers show in the order they were added to the ListView's Columns collection; the
    ''' digit in the name says nothing about which column this is.
    ''' </summary>
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' When no row is selected, SelectedItems and SelectedIndices are empty, so reading element
    ''' zero without checking Count throws.
    ''' </summary>
    Friend WithEvents CategoryList As System.Windows.Forms.ListView
    Friend WithEvents CateAllDel As System.Windows.Forms.Button
    Friend WithEvents CateDel As System.Windows.Forms.Button
    Friend WithEvents CatePage As System.Windows.Forms.Button
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The field has the same name as its type, so the declaration spells out the full type name;
    ''' inside this class the bare name refers to the field.
    ''' </summary>
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkypmOK As System.Windows.Forms.CheckBox
    Friend WithEvents chkaspj1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkaspj3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkaspj4 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' RadioButtons that share a parent container are kept mutually exclusive by WinForms, so
    ''' checking one of these clears any sibling in the same container without extra code.
    ''' </summary>
    Friend WithEvents radioShipping1 As System.Windows.Forms.RadioButton
    Friend WithEvents radioShipping2 As System.Windows.Forms.RadioButton
    Friend WithEvents radioShiptime1 As System.Windows.Forms.RadioButton
    Friend WithEvents radioShiptime2 As System.Windows.Forms.RadioButton
    Friend WithEvents chkAutoExtension As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' With nothing chosen, SelectedIndex is -1 and SelectedItem is Nothing, so readers must handle
    ''' the empty case before indexing or converting.
    ''' </summary>
    Friend WithEvents AucRepeat As System.Windows.Forms.ComboBox
    Friend WithEvents AucClosingTime As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' As a TextBox, this holds only text; any numeric use has to parse Text, which can be empty or
    ''' non-numeric, so a plain conversion can fail on input such as an empty box.
    ''' </summary>
    Friend WithEvents HopePrice As System.Windows.Forms.TextBox
    Friend WithEvents StartPrice As System.Windows.Forms.TextBox
    Friend WithEvents chkCloseEarly As System.Windows.Forms.CheckBox
    Friend WithEvents chkminBidRating As System.Windows.Forms.CheckBox
    Friend WithEvents HtmlPreview As System.Windows.Forms.Button
    ''' <summary>
    ''' Same name as its type, as with the dialogs; the full type name in the declaration is what
    ''' keeps the field and type apart.
    ''' </summary>
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' A Splitter resizes the control docked just before it in docking order, so changing the
    ''' z-order of neighbouring docked controls changes what this one resizes.
    ''' </summary>
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' FileName is meaningful only after ShowDialog returns OK; if Multiselect is on, every chosen
    ''' path is in FileNames, not FileName.
    ''' </summary>
    Friend WithEvents PicOpenDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents OptionAffiliate As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents OptionColor As System.Windows.Forms.CheckBox
    Friend WithEvents OptionPower As System.Windows.Forms.TextBox
    Friend WithEvents OptionBig As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' The shipvalue series are separate fields, not an array, so code that walks them must name
    ''' each one or find it by name in its parent's Controls.
    ''' </summary>
    Friend WithEvents shipvalue2 As System.Windows.Forms.TextBox
    Friend WithEvents AutoBr As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents shipvalue3 As System.Windows.Forms.TextBox
    Friend WithEvents AucQuan As System.Windows.Forms.TextBox
    Friend WithEvents shipvalue4 As System.Windows.Forms.TextBox
    Friend WithEvents shipvalue5 As System.Windows.Forms.TextBox
    Friend WithEvents AucTerm As System.Windows.Forms.ComboBox
    Friend WithEvents shipvalue6 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents shipvalue7 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents PictureDown As System.Windows.Forms.Button
    Friend WithEvents shipvalue8 As System.Windows.Forms.TextBox
    Friend WithEvents shipvalue9 As System.Windows.Forms.TextBox
    Friend WithEvents PictureUp As System.Windows.Forms.Button
    Friend WithEvents shipvalue10 As System.Windows.Forms.TextBox
    Friend WithEvents PictureDel As System.Windows.Forms.Button
    ''' <summary>
    ''' Like the value boxes, the shiplabel fields are individual fields; pairing a label with a box
    ''' by number holds only where code pairs them explicitly.
    ''' </summary>
    Friend WithEvents shiplabel1 As System.Windows.Forms.Label
    Friend WithEvents shiplabel2 As System.Windows.Forms.Label
    Friend WithEvents PictureAdd As System.Windows.Forms.Button
    Friend WithEvents shiplabel3 As System.Windows.Forms.Label
    Friend WithEvents shiplabel4 As System.Windows.Forms.Label
    Friend WithEvents shiplabel5 As System.Windows.Forms.Label
    ''' <summary>
    ''' The same empty-selection rule as CategoryList applies here: check SelectedItems.Count before
    ''' reading an item.
    ''' </summary>
    Friend WithEvents PictureList As System.Windows.Forms.ListView
    Friend WithEvents shiplabel6 As System.Windows.Forms.Label
    Friend WithEvents shiplabel7 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents shiplabel8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents shiplabel9 As System.Windows.Forms.Label
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents shiplabel10 As System.Windows.Forms.Label
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents button_shipreset As System.Windows.Forms.Button
    Friend WithEvents SaveCategory As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A StatusBar shows its panels only when ShowPanels is True; otherwise it shows its own Text
    ''' and StatusBarPanel1 stays hidden.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' AxWebBrowser1 and AxWebBrowser2 are separate ActiveX instances. Each keeps its own document,
    ''' so MSHTML objects taken from one do not reflect the other.
    ''' </summary>
    Friend WithEvents AxWebBrowser1 As AxSHDocVw.AxWebBrowser
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    Friend WithEvents chkOffer As System.Windows.Forms.CheckBox
    Friend WithEvents AucCom As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem39 As System.Windows.Forms.MenuItem
    Friend WithEvents AucTitle As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PictureAllDel As System.Windows.Forms.Button
    ''' <summary>
    ''' Tabs display in the order of TabPages, not by the digit in each TabPage name, and
    ''' SelectedIndex follows that collection order.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The shiplist ComboBoxes follow the same SelectedIndex -1 rule as the other combo boxes when
    ''' nothing is chosen.
    ''' </summary>
    Friend WithEvents shiplist8 As System.Windows.Forms.ComboBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents shiplist7 As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents MenuItem40 As System.Windows.Forms.MenuItem
    Friend WithEvents Button4 As System.Windows.Forms.Button
    ''' <summary>
    ''' A MainMenu appears on the form only while it is assigned to the form's Menu property.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' A ContextMenu pops up only for controls whose ContextMenu property is set to it; declaring
    ''' it here does not attach it anywhere.
    ''' </summary>
    Friend WithEvents CategoryMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem41 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem42 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem43 As System.Windows.Forms.MenuItem
    Friend WithEvents ship_hakoboon As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' One ToolTip serves many controls; each control's text is set with SetToolTip, and the text
    ''' is keyed by control, not held on the control itself.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Calling into an ActiveX wrapper before its handle is created raises
    ''' InvalidActiveXStateException, so navigation or document access must wait until the control
    ''' is created.
    ''' </summary>
    Friend WithEvents AxWebBrowser2 As AxSHDocVw.AxWebBrowser
    Friend WithEvents chkbadRatingRatio As System.Windows.Forms.CheckBox
    Friend WithEvents chkbidCreditLimit As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Not WithEvents, so no Handles clause can target it; it stays Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' UserID and Password are Friend, so any code in the assembly can read or overwrite them. Both
    ''' start as Nothing, so readers must handle Nothing, not just an empty string.
    ''' </summary>
    Friend UserID As String
    Friend Password As String
    ''' <summary>
    ''' Class-level Dim makes this Private; since the field shares its type's name, New SettingForm
    ''' still creates the type while the bare name elsewhere refers to the field.
    ''' </summary>
    Dim SettingForm As SettingForm
    ''' <summary>
    ''' Private to this class; no other type can reach the current value except through members this
    ''' class exposes.
    ''' </summary>
    Dim CurrentSellingData As SellingData
    ''' <summary>
    ''' Friend, unlike the Dim fields around it, so any code in the assembly can read or replace
    ''' this reference, and every holder sees the change.
    ''' </summary>
    Friend BrowserWrapper As BrowserWrapper
    ''' <summary>
    ''' Private string that starts as Nothing, so any reader that calls string methods on it must
    ''' handle Nothing before it is first set.
    ''' </summary>
    Dim UrlBuf As String

    ''' <summary>
    ''' Same rules as UrlBuf: Private, and Nothing until assigned.
    ''' </summary>
    Dim CodeBuf As String
End Class
