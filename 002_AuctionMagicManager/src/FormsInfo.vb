''' <summary>
''' Plain data holder for window layout: for the main window and the resubmit, submit, close,
''' cancel, update and feature windows it keeps a size, a location, a panel size and column widths,
''' plus a window state, a second panel size and four width arrays for the main window only.
''' </summary>
Public Class FormsInfo
    Public MainSize As System.Drawing.Size
    Public MainLocation As System.Drawing.Point
    Public WindowState As System.Windows.Forms.FormWindowState
    Public MainPanel1 As System.Drawing.Size
    Public MainPanel2 As System.Drawing.Size
    ''' <summary>
    ''' The bound is the upper index, so (10) gives 11 elements, 0 through 10, created with each
    ''' instance.
    ''' </summary>
    Public MainColumnWidth1(10) As Integer
    Public MainColumnWidth2(10) As Integer
    Public MainColumnWidth3(10) As Integer
    Public MainColumnWidth4(10) As Integer
    Public ResubmitSize As System.Drawing.Size
    Public ResubmitLocation As System.Drawing.Point
    Public ResubmitPanel As System.Drawing.Size
    ''' <summary>
    ''' (11) gives 12 elements, 0 through 11, one more than every other width array here.
    ''' </summary>
    Public ResubmitColumnWidth(11) As Integer
    Public SubmitSize As System.Drawing.Size
    Public SubmitLocation As System.Drawing.Point
    Public SubmitPanel As System.Drawing.Size
    Public SubmitColumnWidth(10) As Integer
    Public CloseSize As System.Drawing.Size
    Public CloseLocation As System.Drawing.Point
    Public ClosePanel As System.Drawing.Size
    Public CloseColumnWidth(10) As Integer
    Public CancelSize As System.Drawing.Size
    Public CancelLocation As System.Drawing.Point
    Public CancelPanel As System.Drawing.Size
    Public CancelColumnWidth(10) As Integer
    Public UpdateSize As System.Drawing.Size
    Public UpdateLocation As System.Drawing.Point
    Public UpdatePanel As System.Drawing.Size
    Public UpdateColumnWidth(10) As Integer
    Public FeatureSize As System.Drawing.Size
    Public FeatureLocation As System.Drawing.Point
    Public FeaturePanel As System.Drawing.Size
    Public FeatureColumnWidth(10) As Integer
End Class
