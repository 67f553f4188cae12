' Stand-in auction site (see README, "Stand-ins"): the site's state, kept in memory. The account given at
' the start, login sessions, the category tree, the auctions, the account's watch list, uploaded pictures
' and listing drafts; categories, auctions and the watch list may be loaded from a data file at the start.
Imports System.Globalization
Imports System.IO

Public Class Category
    Public Code, Parent, Name As String
End Class

Public Class Auction
    Public Id, Seller, Title, Description, Category As String
    Public StartPrice, CurrentPrice, BuyNowPrice As Integer     ' BuyNowPrice 0: no buy-now price
    Public Quantity As Integer = 1
    Public Bids As Integer
    Public TopBidder As String = ""
    Public Winner As String = ""
    Public StartTime, EndTime As Date
    Public State As String = "open"                             ' open, ended or cancelled
    Public Pictures As New List(Of String)                      ' picture URLs
    Public Access, Watch, Featured As Integer
    Public Flags As New List(Of String)                         ' option check boxes set, e.g. AutoExtension
    Public Server As Integer = 1                                ' N of the pageinfoN / editN hosts
    Public Origin As String = ""                                ' the ended auction this one re-lists
End Class

' Pictures posted to the upload server for one listing, kept under one key.
Public Class Upload
    Public Category As String
    Public Files(2) As UploadedFile
End Class

Public Class SiteState
    Public ReadOnly UserId, Password As String
    Public Sessions As New Dictionary(Of String, String)        ' login cookie value -> user ID
    Public Categories As New List(Of Category)
    Public Auctions As New List(Of Auction)
    Public Watching As New List(Of String)                      ' auction IDs on the account's watch list
    Public Uploads As New Dictionary(Of String, Upload)
    Public Drafts As New Dictionary(Of String, Auction)         ' previewed listings, by draft key
    Private Counter As Integer

    Private Const DefaultTree As String = "23000,0,ファッション;23140,23000,バッグ;23176,23000,腕時計;" &
        "2084,0,コンピュータ;2084005,2084,パソコン;2084005001,2084005,ノートパソコン;2084005002,2084005,デスクトップ;" &
        "2084039,2084,周辺機器;22152,0,本、雑誌;22160,22152,漫画、コミック"

    Public Sub New(ByVal user As String, ByVal pass As String, ByVal dataFile As String)
        UserId = user
        Password = pass
        If dataFile IsNot Nothing Then Load(dataFile)
        If Categories.Count = 0 Then
            For Each c As String In DefaultTree.Split(";"c)
                Dim f As String() = c.Split(","c)
                Categories.Add(New Category With {.Code = f(0), .Parent = f(1), .Name = f(2)})
            Next
        End If
    End Sub

    ' Data file: UTF-8 lines of tab-separated fields (see README).
    Private Sub Load(ByVal file As String)
        For Each line As String In System.IO.File.ReadAllLines(file, Encoding.UTF8)
            Dim f As String() = line.Split(ControlChars.Tab)
            Select Case f(0)
                Case "category"
                    Categories.Add(New Category With {.Code = f(1), .Parent = f(2), .Name = f(3)})
                Case "watch"
                    Watching.Add(f(1))
                Case "auction"
                    Dim a As New Auction With {.StartTime = Date.Now, .EndTime = Date.Now.AddDays(7)}
                    For Each kv As String In f.Skip(1)
                        Dim p As Integer = kv.IndexOf("="c)
                        If p > 0 Then SetField(a, kv.Substring(0, p), kv.Substring(p + 1))
                    Next
                    If a.CurrentPrice = 0 Then a.CurrentPrice = a.StartPrice
                    Auctions.Add(a)
            End Select
        Next
    End Sub

    Private Shared Sub SetField(ByVal a As Auction, ByVal key As String, ByVal v As String)
        Select Case key
            Case "id" : a.Id = v
            Case "seller" : a.Seller = v
            Case "title" : a.Title = v
            Case "description" : a.Description = v
            Case "category" : a.Category = v
            Case "start" : a.StartPrice = CInt(v)
            Case "current" : a.CurrentPrice = CInt(v)
            Case "buynow" : a.BuyNowPrice = CInt(v)
            Case "quantity" : a.Quantity = CInt(v)
            Case "bids" : a.Bids = CInt(v)
            Case "bidder" : a.TopBidder = v
            Case "winner" : a.Winner = v
            Case "starttime" : a.StartTime = Date.ParseExact(v, "yyyy/MM/dd HH:mm", CultureInfo.InvariantCulture)
            Case "endtime" : a.EndTime = Date.ParseExact(v, "yyyy/MM/dd HH:mm", CultureInfo.InvariantCulture)
            Case "state" : a.State = v
            Case "access" : a.Access = CInt(v)
            Case "watch" : a.Watch = CInt(v)
            Case "featured" : a.Featured = CInt(v)
            Case "flags" : a.Flags.AddRange(v.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries))
            Case "server" : a.Server = CInt(v)
            Case "pictures" : a.Pictures.AddRange(v.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries))
        End Select
    End Sub

    ' Open auctions whose end time has passed end now; the top bidder, if any, wins.
    Public Sub Settle()
        For Each a As Auction In Auctions
            If a.State = "open" AndAlso a.EndTime <= Date.Now Then
                a.State = "ended"
                If a.Bids > 0 Then a.Winner = a.TopBidder
            End If
        Next
    End Sub

    Public Function NewKey() As String
        Counter += 1
        Return Counter.ToString()
    End Function

    Public Function FindCategory(ByVal code As String) As Category
        Return Categories.FirstOrDefault(Function(c) c.Code = code)
    End Function

    Public Function Children(ByVal code As String) As List(Of Category)
        Return Categories.Where(Function(c) c.Parent = code).ToList()
    End Function

    ' "コンピュータ > パソコン > ノートパソコン" for a category code, or "" when it is unknown.
    Public Function CategoryPath(ByVal code As String) As String
        Dim c As Category = FindCategory(code)
        If c Is Nothing Then Return ""
        Dim up As String = CategoryPath(c.Parent)
        Return If(up = "", c.Name, up & " > " & c.Name)
    End Function

    Public Function FindAuction(ByVal id As String) As Auction
        Return Auctions.FirstOrDefault(Function(a) a.Id = id)
    End Function

    ' Lists a previewed draft as a new auction: the next free ID "x<9 digits>" and a server number.
    Public Function List(ByVal a As Auction) As Auction
        Dim n As Integer = 100000000
        For Each other As Auction In Auctions
            Dim k As Integer
            If Integer.TryParse(other.Id.Substring(1), k) Then n = Math.Max(n, k)
        Next
        a.Id = "x" & (n + 1)
        a.Server = 1 + (n + 1) Mod 3
        a.StartTime = Date.Now
        Auctions.Add(a)
        Return a
    End Function
End Class
