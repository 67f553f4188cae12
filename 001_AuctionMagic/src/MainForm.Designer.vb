Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Friend WithEvents OptionMinimum As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents bkname7 As System.Windows.Forms.CheckBox
    Friend WithEvents bkname6 As System.Windows.Forms.CheckBox
    Friend WithEvents paymethod2 As System.Windows.Forms.CheckBox
    Friend WithEvents paymethod1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents radioRetPolicy1 As System.Windows.Forms.RadioButton
    Friend WithEvents radioRetPolicy2 As System.Windows.Forms.RadioButton
    Friend WithEvents bkname8 As System.Windows.Forms.CheckBox
    Friend WithEvents bkname9 As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents ItemSize As System.Windows.Forms.ComboBox
    Friend WithEvents ItemWeight As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents CateKeyword As System.Windows.Forms.TextBox
    Friend WithEvents shipname1 As System.Windows.Forms.CheckBox
    Friend WithEvents shipname5 As System.Windows.Forms.CheckBox
    Friend WithEvents shipname2 As System.Windows.Forms.CheckBox
    Friend WithEvents shipname4 As System.Windows.Forms.CheckBox
    Friend WithEvents shipname6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkaspj11 As System.Windows.Forms.CheckBox
    Friend WithEvents chkaspj10 As System.Windows.Forms.CheckBox
    Friend WithEvents chkaspj9 As System.Windows.Forms.CheckBox
    Friend WithEvents chkaspj8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkaspj2 As System.Windows.Forms.CheckBox
    Friend WithEvents shipname3 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureComment1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureComment2 As System.Windows.Forms.TextBox
    Friend WithEvents PictureComment3 As System.Windows.Forms.TextBox
    Friend WithEvents RetPolicyComment As System.Windows.Forms.TextBox
    Friend WithEvents StatusComment As System.Windows.Forms.TextBox
    Friend WithEvents radioStatus1 As System.Windows.Forms.RadioButton
    Friend WithEvents radioStatus2 As System.Windows.Forms.RadioButton
    Friend WithEvents radioStatus3 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents chkintlOK As System.Windows.Forms.CheckBox
    Friend WithEvents AucCity As System.Windows.Forms.TextBox
    Friend WithEvents AucPref As System.Windows.Forms.ComboBox
    Friend WithEvents shipname7 As System.Windows.Forms.CheckBox
    Friend WithEvents shipname8 As System.Windows.Forms.CheckBox
    Friend WithEvents shipname9 As System.Windows.Forms.CheckBox
    Friend WithEvents shipname10 As System.Windows.Forms.CheckBox
    Friend WithEvents bkname10 As System.Windows.Forms.CheckBox
    Friend WithEvents paymethod3 As System.Windows.Forms.CheckBox
    Friend WithEvents paymethod4 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents shiplist9 As System.Windows.Forms.ComboBox
    Friend WithEvents shiplist10 As System.Windows.Forms.ComboBox
    Friend WithEvents shipvalue1 As System.Windows.Forms.TextBox

End Class
