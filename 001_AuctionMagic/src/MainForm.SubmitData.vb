Imports System
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing
Imports System.Web.HttpUtility
Imports Microsoft.Win32

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a POST body from the form at position index in the loaded page and posts it to URL.
    ''' Each field comes from CurrentSellingData, a control on this form, or the page's own value.
    ''' The body is assembled as "&amp;name=value" pairs, first from INPUT elements, then SELECT,
    ''' then TEXTAREA, each in document order. An exception while reading any element shows a
    ''' message and exits, so a single bad element means nothing is posted.
    ''' </summary>
    Private Sub SubmitData(ByVal URL As String, ByVal index As Integer)
        ' The outer Try catches failures outside the element loops, such as building the byte body
        ' and the Navigate call, and reports them under stage 4.
        Try
            Dim PostStringValue As String
            Dim desc As String
            ' Every appended pair starts with "&", which keeps each append the same. The single
            ' leading "&" is removed once at the end.
            PostStringValue = ""
            ' Several INPUTs in one radio group share a name, so the Select Case below sees the
            ' same name once per button. These flags make sure each group's value is written only
            ' once. For example, three "istatus" radios still produce a single "istatus=" pair.
            Dim shiptime, shipping, istatus, retpolicy, salesmode As Boolean
            ' Each flag starts True, so the first radio of its group that has a mapped stored
            ' value writes the pair and clears the flag.
            shiptime = True
            shipping = True
            retpolicy = True
            istatus = True
            salesmode = True
            ' Elements are held as Object and used late-bound, so name, type, value and checked
            ' are resolved at run time on the browser's document objects. A missing member raises
            ' an exception that the per-element Try catches.
            Dim inputElement As Object
            ' An out-of-range index fails here, outside the per-element Try, so the outer handler
            ' reports it.
            For Each inputElement In AxWebBrowser1.Document.forms(index).getElementsByTagName("INPUT")
                ' Each element has its own Try, but its Catch leaves the whole method, so a partly
                ' built body is never sent.
                Try
                    ' Unnamed elements are skipped entirely. Input types other than hidden, text,
                    ' checkbox and radio add nothing to the body.
                    If (inputElement.name Is Nothing) = False Then
                        ' Type strings are matched exactly, and types outside these four add
                        ' nothing.
                        Select Case inputElement.type
                            ' hidden and text inputs share one name switch, so a stored value
                            ' replaces the page value whichever of the two types the page uses.
                            Case "hidden", "text"
                                Select Case inputElement.name
                                    Case "Title"
                                        ' Each backquote in the title is replaced with a character
                                        ' from a cycle of 62: 0-9, then A-Z, then a-z, then back
                                        ' to 0. The wrap checks run before the replace because
                                        ' DummyChar is incremented after use. ":" follows "9", "["
                                        ' follows "Z", and "{" follows "z", so each of those is
                                        ' moved to the start of the next range.
                                        If DummyChk.Checked = True Then
                                            If DummyChar = Asc("{") Then
                                                DummyChar = Asc("0")
                                            ElseIf DummyChar = Asc(":") Then
                                                DummyChar = Asc("A")
                                            ElseIf DummyChar = Asc("[") Then
                                                DummyChar = Asc("a")
                                            End If
                                            ' The substituted title is stored back into
                                            ' CurrentSellingData.Title, not into a local copy.
                                            CurrentSellingData.Title = CurrentSellingData.Title.Replace("`", Chr(DummyChar))
                                            ' DummyChar advances on every submit while DummyChk is
                                            ' checked, even when the title has no backquote. It is
                                            ' the same field Button3_Click advances, so saves and
                                            ' submits share one sequence. Because the title is
                                            ' rewritten in place, a second submit of the same data
                                            ' finds no backquote left to replace.
                                            DummyChar += 1
                                        End If
                                        ' Text is percent-encoded as EUC-JP bytes, so the body
                                        ' stays ASCII. For example, "あ" becomes "%a4%a2" and a
                                        ' space becomes "+".
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(CurrentSellingData.Title, Encoding.GetEncoding("euc-jp"))
                                    Case "StartPrice"
                                        ' Numeric values are appended with ToString and no
                                        ' encoding, which relies on their text being plain ASCII
                                        ' digits.
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=" & CurrentSellingData.StartPrice.ToString
                                    Case "Quantity"
                                        ' Quantity is sent as stored, with no offset.
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=" & CurrentSellingData.Quantity.ToString
                                    Case "Duration"
                                        ' The page value is the stored Duration plus one. For
                                        ' example, a stored 2 is sent as "3" here and in
                                        ' tmpClosingDate, while the ClosingDate select gets
                                        ' Duration plus two, which is "4".
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=" & (CurrentSellingData.Duration + 1).ToString
                                    Case "tmpClosingDate"
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=" & (CurrentSellingData.Duration + 1).ToString
                                    Case "tmpClosingTime"
                                        ' ClosingTime is sent unchanged, both here and in the
                                        ' ClosingTime select, unlike the offset Duration values.
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=" & CurrentSellingData.ClosingTime.ToString
                                    Case "city"
                                        ' city goes through the same EUC-JP percent-encoding as
                                        ' the title.
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(CurrentSellingData.city, Encoding.GetEncoding("euc-jp"))
                                    Case "bkname1"
                                        ' Bank names are sent only when aspj1 is set as well as
                                        ' the per-bank flag. The flag and caption pairing is not
                                        ' in numeric order: bkname1 uses aspj8 and chkaspj8,
                                        ' bkname3 uses aspj2, and bkname4 uses aspj11. Reordering
                                        ' these cases would attach captions to the wrong slots.
                                        If CurrentSellingData.aspj1 And (CurrentSellingData.aspj8) Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(chkaspj8.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "bkname2"
                                        ' bkname2 pairs with aspj9 and chkaspj9, and bkname5 pairs
                                        ' with aspj10 and chkaspj10, following the same
                                        ' non-numeric mapping as bkname1.
                                        If CurrentSellingData.aspj1 And (CurrentSellingData.aspj9) Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(chkaspj9.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "bkname3"
                                        If CurrentSellingData.aspj1 And (CurrentSellingData.aspj2) Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(chkaspj2.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "bkname4"
                                        If CurrentSellingData.aspj1 And (CurrentSellingData.aspj11) Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(chkaspj11.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "bkname5"
                                        If CurrentSellingData.aspj1 And (CurrentSellingData.aspj10) Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(chkaspj10.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "bkname6"
                                        ' From bkname6 on, the text comes from a text box on this
                                        ' form with the same name, and the flag comes from a
                                        ' CurrentSellingData field with the same name, rather than
                                        ' from a checkbox caption. aspj1 still gates all of them.
                                        If CurrentSellingData.aspj1 And (CurrentSellingData.bkname6) Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(bkname6.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "bkname7"
                                        If CurrentSellingData.aspj1 And (CurrentSellingData.bkname7) Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(bkname7.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "bkname8"
                                        If CurrentSellingData.aspj1 And (CurrentSellingData.bkname8) Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(bkname8.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "bkname9"
                                        If CurrentSellingData.aspj1 And (CurrentSellingData.bkname9) Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(bkname9.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "bkname10"
                                        If CurrentSellingData.aspj1 And (CurrentSellingData.bkname10) Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(bkname10.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "paymethod1"
                                        ' Each payment method sends its control's caption when its
                                        ' stored flag is set and is left out otherwise. The page's
                                        ' own value for these fields is never used.
                                        If CurrentSellingData.paymethod1 Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(paymethod1.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "paymethod2"
                                        If CurrentSellingData.paymethod2 Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(paymethod2.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "paymethod3"
                                        If CurrentSellingData.paymethod3 Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(paymethod3.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "paymethod4"
                                        If CurrentSellingData.paymethod4 Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(paymethod4.Text, Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "istatus_comment"
                                        ' Both comments come from CurrentSellingData under
                                        ' different field names: StatusComment for istatus_comment
                                        ' and RetComment for retpolicy_comment.
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(CurrentSellingData.StatusComment, Encoding.GetEncoding("euc-jp"))
                                    Case "retpolicy_comment"
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(CurrentSellingData.RetComment, Encoding.GetEncoding("euc-jp"))
                                    Case "image_comment1"
                                        ' A comment is sent only for a picture slot whose path is
                                        ' non-empty. Slots 0 to 2 map to image_comment1 to
                                        ' image_comment3.
                                        If CurrentSellingData.PicturePath(0) <> "" Then
                                            ' The comment is sent whenever its picture path is
                                            ' set, even if the comment text is empty. A slot
                                            ' without a picture leaves the field out.
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(CurrentSellingData.PictureComment(0), Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "image_comment2"
                                        If CurrentSellingData.PicturePath(1) <> "" Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(CurrentSellingData.PictureComment(1), Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "image_comment3"
                                        If CurrentSellingData.PicturePath(2) <> "" Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(CurrentSellingData.PictureComment(2), Encoding.GetEncoding("euc-jp"))
                                        End If
                                    Case "BidOrBuyPrice"
                                        ' Zero or a negative value omits the field instead of
                                        ' sending a price.
                                        If CurrentSellingData.BidOrBuyPrice > 0 Then
                                            ' A positive price is sent as plain digits from
                                            ' ToString.
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & CurrentSellingData.BidOrBuyPrice.ToString
                                        End If
                                    Case "ReservePrice"
                                        ' ReservePrice and featuredAmount are concatenated without
                                        ' UrlEncode. Like the other unencoded values, they must
                                        ' already be ASCII to survive the ASCII conversion at the
                                        ' end.
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=" & CurrentSellingData.ReservePrice
                                    Case "featuredAmount"
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=" & CurrentSellingData.featuredAmount
                                    ' A shipping slot is sent only when its stored flag is set and
                                    ' the name control on this form is non-empty. The name is read
                                    ' from the live control, while the value comes from
                                    ' CurrentSellingData. A value that begins with "http" at
                                    ' position 0 goes to shipratelink1, "800" goes to shipfee1,
                                    ' and text with "http" further in still counts as a fee. A
                                    ' shipval of Nothing makes IndexOf throw, and the per-element
                                    ' Catch abandons the submit.
                                    Case "shipname1"
                                        If CurrentSellingData.ship1 Then
                                            If shipname1.Text <> "" Then
                                                PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(shipname1.Text, Encoding.GetEncoding("euc-jp"))
                                                If CurrentSellingData.shipval1.IndexOf("http") = 0 Then
                                                    PostStringValue = PostStringValue & "&shipratelink1=" & UrlEncode(CurrentSellingData.shipval1, Encoding.GetEncoding("euc-jp"))
                                                Else
                                                    PostStringValue = PostStringValue & "&shipfee1=" & UrlEncode(CurrentSellingData.shipval1, Encoding.GetEncoding("euc-jp"))
                                                End If
                                            End If
                                        End If
                                    ' Slots 2 to 10 repeat slot 1, each with its own flag, name
                                    ' control and stored value. The digit in shipratelinkN and
                                    ' shipfeeN is written out in each case, so it must match the
                                    ' case whenever a slot is copied or added.
                                    Case "shipname2"
                                        If CurrentSellingData.ship2 Then
                                            If shipname2.Text <> "" Then
                                                PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(shipname2.Text, Encoding.GetEncoding("euc-jp"))
                                                If CurrentSellingData.shipval2.IndexOf("http") = 0 Then
                                                    PostStringValue = PostStringValue & "&shipratelink2=" & UrlEncode(CurrentSellingData.shipval2, Encoding.GetEncoding("euc-jp"))
                                                Else
                                                    PostStringValue = PostStringValue & "&shipfee2=" & UrlEncode(CurrentSellingData.shipval2, Encoding.GetEncoding("euc-jp"))
                                                End If
                                            End If
                                        End If
                                    Case "shipname3"
                                        If CurrentSellingData.ship3 Then
                                            If shipname3.Text <> "" Then
                                                PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(shipname3.Text, Encoding.GetEncoding("euc-jp"))
                                                If CurrentSellingData.shipval3.IndexOf("http") = 0 Then
                                                    PostStringValue = PostStringValue & "&shipratelink3=" & UrlEncode(CurrentSellingData.shipval3, Encoding.GetEncoding("euc-jp"))
                                                Else
                                                    PostStringValue = PostStringValue & "&shipfee3=" & UrlEncode(CurrentSellingData.shipval3, Encoding.GetEncoding("euc-jp"))
                                                End If
                                            End If
                                        End If
                                    Case "shipname4"
                                        If CurrentSellingData.ship4 Then
                                            If shipname4.Text <> "" Then
                                                PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(shipname4.Text, Encoding.GetEncoding("euc-jp"))
                                                If CurrentSellingData.shipval4.IndexOf("http") = 0 Then
                                                    PostStringValue = PostStringValue & "&shipratelink4=" & UrlEncode(CurrentSellingData.shipval4, Encoding.GetEncoding("euc-jp"))
                                                Else
                                                    PostStringValue = PostStringValue & "&shipfee4=" & UrlEncode(CurrentSellingData.shipval4, Encoding.GetEncoding("euc-jp"))
                                                End If
                                            End If
                                        End If
                                    Case "shipname5"
                                        If CurrentSellingData.ship5 Then
                                            If shipname5.Text <> "" Then
                                                PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(shipname5.Text, Encoding.GetEncoding("euc-jp"))
                                                If CurrentSellingData.shipval5.IndexOf("http") = 0 Then
                                                    PostStringValue = PostStringValue & "&shipratelink5=" & UrlEncode(CurrentSellingData.shipval5, Encoding.GetEncoding("euc-jp"))
                                                Else
                                                    PostStringValue = PostStringValue & "&shipfee5=" & UrlEncode(CurrentSellingData.shipval5, Encoding.GetEncoding("euc-jp"))
                                                End If
                                            End If
                                        End If
                                    Case "shipname6"
                                        If CurrentSellingData.ship6 Then
                                            If shipname6.Text <> "" Then
                                                PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(shipname6.Text, Encoding.GetEncoding("euc-jp"))
                                                If CurrentSellingData.shipval6.IndexOf("http") = 0 Then
                                                    PostStringValue = PostStringValue & "&shipratelink6=" & UrlEncode(CurrentSellingData.shipval6, Encoding.GetEncoding("euc-jp"))
                                                Else
                                                    PostStringValue = PostStringValue & "&shipfee6=" & UrlEncode(CurrentSellingData.shipval6, Encoding.GetEncoding("euc-jp"))
                                                End If
                                            End If
                                        End If
                                    Case "shipname7"
                                        If CurrentSellingData.ship7 Then
                                            If shipname7.Text <> "" Then
                                                PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(shipname7.Text, Encoding.GetEncoding("euc-jp"))
                                                If CurrentSellingData.shipval7.IndexOf("http") = 0 Then
                                                    PostStringValue = PostStringValue & "&shipratelink7=" & UrlEncode(CurrentSellingData.shipval7, Encoding.GetEncoding("euc-jp"))
                                                Else
                                                    PostStringValue = PostStringValue & "&shipfee7=" & UrlEncode(CurrentSellingData.shipval7, Encoding.GetEncoding("euc-jp"))
                                                End If
                                            End If
                                        End If
                                    Case "shipname8"
                                        If CurrentSellingData.ship8 Then
                                            If shipname8.Text <> "" Then
                                                PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(shipname8.Text, Encoding.GetEncoding("euc-jp"))
                                                If CurrentSellingData.shipval8.IndexOf("http") = 0 Then
                                                    PostStringValue = PostStringValue & "&shipratelink8=" & UrlEncode(CurrentSellingData.shipval8, Encoding.GetEncoding("euc-jp"))
                                                Else
                                                    PostStringValue = PostStringValue & "&shipfee8=" & UrlEncode(CurrentSellingData.shipval8, Encoding.GetEncoding("euc-jp"))
                                                End If
                                            End If
                                        End If
                                    Case "shipname9"
                                        If CurrentSellingData.ship9 Then
                                            If shipname9.Text <> "" Then
                                                PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(shipname9.Text, Encoding.GetEncoding("euc-jp"))
                                                If CurrentSellingData.shipval9.IndexOf("http") = 0 Then
                                                    PostStringValue = PostStringValue & "&shipratelink9=" & UrlEncode(CurrentSellingData.shipval9, Encoding.GetEncoding("euc-jp"))
                                                Else
                                                    PostStringValue = PostStringValue & "&shipfee9=" & UrlEncode(CurrentSellingData.shipval9, Encoding.GetEncoding("euc-jp"))
                                                End If
                                            End If
                                        End If
                                    Case "shipname10"
                                        If CurrentSellingData.ship10 Then
                                            If shipname10.Text <> "" Then
                                                PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(shipname10.Text, Encoding.GetEncoding("euc-jp"))
                                                If CurrentSellingData.shipval10.IndexOf("http") = 0 Then
                                                    PostStringValue = PostStringValue & "&shipratelink10=" & UrlEncode(CurrentSellingData.shipval10, Encoding.GetEncoding("euc-jp"))
                                                Else
                                                    PostStringValue = PostStringValue & "&shipfee10=" & UrlEncode(CurrentSellingData.shipval10, Encoding.GetEncoding("euc-jp"))
                                                End If
                                            End If
                                        End If
                                    Case "submit_description"
                                        ' This is always the fixed value "text", whatever the page
                                        ' holds.
                                        PostStringValue = PostStringValue & "&" & inputElement.name & "=text"
                                    ' Offer is written by the salesmode radio case, so the page's
                                    ' own Offer input is ignored here to avoid a second Offer
                                    ' pair.
                                    Case "Offer"
                                    Case Else
                                        ' Any other name starting with "ship" is dropped, because
                                        ' shipping fields are produced only by the shipnameN cases
                                        ' above. "Description" is dropped because the textarea
                                        ' step writes it. An empty value still sends "name=" so
                                        ' the key is present.
                                        If inputElement.name Like "ship*" = False Then
                                            If inputElement.name <> "Description" Then
                                                If inputElement.value <> "" Then
                                                    ' The page's current value is percent-encoded in
                                                    ' EUC-JP, like the stored text fields.
                                                    PostStringValue = PostStringValue & "&" & inputElement.name & "=" & UrlEncode(inputElement.value, Encoding.GetEncoding("euc-jp"))
                                                Else
                                                    PostStringValue = PostStringValue & "&" & inputElement.name & "="
                                                End If
                                            End If
                                        End If
                                End Select
                            ' Known checkboxes send the page's own value attribute when the stored
                            ' flag is true, and are omitted when it is false, matching how a
                            ' browser sends an unchecked box.
                            Case "checkbox", "radio"
                                ' Checkboxes and radios share this name switch, so for a mapped
                                ' name the stored flag decides, whatever state the page loaded
                                ' with.
                                Select Case inputElement.name
                                    Case "minBidRating"
                                        ' Checkbox values are appended without UrlEncode, so they
                                        ' are sent exactly as the page's value attribute reads.
                                        If CurrentSellingData.minBidRating Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "badRatingRatio"
                                        If CurrentSellingData.badRatingRatio Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "bidCreditLimit"
                                        If CurrentSellingData.bidCreditLimit Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "AutoExtension"
                                        If CurrentSellingData.AutoExtension Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "CloseEarly"
                                        If CurrentSellingData.CloseEarly Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "ypmOK"
                                        If CurrentSellingData.ypmOK Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "aspj1"
                                        If CurrentSellingData.aspj1 Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "aspj3"
                                        If CurrentSellingData.aspj3 Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "aspj4"
                                        If CurrentSellingData.aspj4 Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "salesmode"
                                        ' Equal start and buy-now prices mean a fixed-price
                                        ' listing. For example, 1000 and 1000 gives "buynow", or
                                        ' "offer" with Offer=1 when offers are allowed. 1000 and
                                        ' 2000 gives "auction". Offer is always sent, empty except
                                        ' in offer mode.
                                        If salesmode = True Then
                                            If CurrentSellingData.StartPrice = CurrentSellingData.BidOrBuyPrice Then
                                                If CurrentSellingData.Offer Then
                                                    ' In offer mode, the Offer pair is appended in the
                                                    ' same string as salesmode. It takes the place of
                                                    ' the page's own Offer input, which the hidden and
                                                    ' text step skipped.
                                                    PostStringValue = PostStringValue & "&" & inputElement.name & "=offer&Offer=1"
                                                Else
                                                    PostStringValue = PostStringValue & "&" & inputElement.name & "=buynow&Offer="
                                                End If
                                            Else
                                                PostStringValue = PostStringValue & "&" & inputElement.name & "=auction&Offer="
                                            End If
                                            ' Clearing the flag means later salesmode radios of
                                            ' the group add nothing. The choice rests on the
                                            ' stored prices, not on which radio the page has
                                            ' checked.
                                            salesmode = False
                                        End If
                                    Case "boldSelected"
                                        If CurrentSellingData.boldSelected Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "highlightlistingSelected"
                                        If CurrentSellingData.highlightlistingSelected Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "wrappingSelected"
                                        If CurrentSellingData.wrappingSelected Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "affiliate"
                                        If CurrentSellingData.affiliate Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "intlOK"
                                        If CurrentSellingData.intlOK Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "ypkOK"
                                        ' ypkOK is driven by the hakoboon flag, not by a field of
                                        ' the same name.
                                        If CurrentSellingData.hakoboon Then PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                    Case "shipping"
                                        ' Only stored values 0 and 1 are mapped. Any other value
                                        ' leaves the flag true and omits "shipping" from the body.
                                        ' shiptime and retpolicy follow the same rule, and istatus
                                        ' accepts 0, 1 and 2.
                                        If CurrentSellingData.shipping = 0 And shipping = True Then
                                            ' Stored 0 maps to buyer and 1 maps to seller.
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=buyer"
                                            shipping = False
                                        ElseIf CurrentSellingData.shipping = 1 And shipping = True Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=seller"
                                            shipping = False
                                        End If
                                    Case "shiptime"
                                        ' Stored 0 maps to payment and 1 maps to close.
                                        If CurrentSellingData.shiptime = 0 And shiptime = True Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=payment"
                                            shiptime = False
                                        ElseIf CurrentSellingData.shiptime = 1 And shiptime = True Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=close"
                                            shiptime = False
                                        End If
                                    Case "istatus"
                                        ' ItemStatus values 0, 1 and 2 map to used, new and other.
                                        If CurrentSellingData.ItemStatus = 0 And istatus = True Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=used"
                                            istatus = False
                                        ElseIf CurrentSellingData.ItemStatus = 1 And istatus = True Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=new"
                                            istatus = False
                                        ElseIf CurrentSellingData.ItemStatus = 2 And istatus = True Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=other"
                                            istatus = False
                                        End If
                                    Case "retpolicy"
                                        ' RetPolicy is sent as its own digit, 0 or 1.
                                        If CurrentSellingData.RetPolicy = 0 And retpolicy = True Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=0"
                                            retpolicy = False
                                        ElseIf CurrentSellingData.RetPolicy = 1 And retpolicy = True Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=1"
                                            retpolicy = False
                                        End If
                                    ' Unrecognised checkboxes and radios keep whatever checked
                                    ' state the page loaded with.
                                    Case Else
                                        ' checked is compared with True, so a box or radio the
                                        ' page left unchecked sends nothing.
                                        If inputElement.checked = True Then
                                            PostStringValue = PostStringValue & "&" & inputElement.name & "=" & inputElement.value
                                        End If
                                End Select
                        End Select
                    End If
                Catch exp As Exception
                    ' The message includes the full exception text. The numbers 1 to 4 in the
                    ' titles show which stage failed: INPUT, SELECT, TEXTAREA or the outer send.
                    MessageBox.Show("HTMLページの解析時にエラーが発生しました。" & vbNewLine & vbNewLine & exp.ToString, "解析エラー(1)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            Next
            Dim selectElement As Object
            ' SELECT elements are read only after every INPUT, so their pairs follow all the INPUT
            ' pairs in the body whatever the page order.
            For Each selectElement In AxWebBrowser1.Document.forms(index).getElementsByTagName("SELECT")
                Try
                    ' Unnamed selects are skipped, just as unnamed inputs are above.
                    If (selectElement.name Is Nothing) = False Then
                        Select Case selectElement.name
                            Case "ClosingDate"
                                ' ClosingDate is offset by two, one more than the Duration and
                                ' tmpClosingDate inputs.
                                PostStringValue = PostStringValue & "&" & selectElement.name & "=" & (CurrentSellingData.Duration + 2).ToString
                            Case "ClosingTime"
                                PostStringValue = PostStringValue & "&" & selectElement.name & "=" & CurrentSellingData.ClosingTime.ToString
                            Case "numResubmit"
                                ' numResubmit is sent as stored, with no offset, unlike loc_cd and
                                ' the closing-date values.
                                PostStringValue = PostStringValue & "&" & selectElement.name & "=" & CurrentSellingData.numResubmit.ToString
                            Case "loc_cd"
                                ' The stored location is offset by one. For example, a stored 12
                                ' is sent as "13".
                                PostStringValue = PostStringValue & "&" & selectElement.name & "=" & (CurrentSellingData.loc_cd + 1).ToString
                            Case "itemsize"
                                ' Size 0 is sent as an empty value, not as "0".
                                If CurrentSellingData.ItemSize = 0 Then
                                    PostStringValue = PostStringValue & "&" & selectElement.name & "="
                                Else
                                    PostStringValue = PostStringValue & "&" & selectElement.name & "=" & CurrentSellingData.ItemSize.ToString
                                End If
                            Case "itemweight"
                                ' The weight is sent as whatever changeWeight returns, without
                                ' UrlEncode.
                                PostStringValue = PostStringValue & "&" & selectElement.name & "=" & changeWeight(CurrentSellingData.ItemWeight)
                            Case "affiliateRate"
                                ' When affiliate is on, the rate is forced to 1, ignoring the
                                ' page's selection.
                                If CurrentSellingData.affiliate Then
                                    PostStringValue = PostStringValue & "&affiliateRate=1"
                                Else
                                    ' With affiliate off, the page's own selection is sent.
                                    PostStringValue = PostStringValue & "&" & selectElement.name & "=" & selectElement.value
                                End If
                            Case Else
                                ' Other selects send their current value unencoded.
                                PostStringValue = PostStringValue & "&" & selectElement.name & "=" & selectElement.value
                        End Select
                    End If
                Catch exp As Exception
                    MessageBox.Show("HTMLページの解析時にエラーが発生しました。" & vbNewLine & vbNewLine & exp.ToString, "解析エラー(2)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            Next
            Dim textAreaElement As Object
            ' TEXTAREA pairs come last in the body. Description_plain is replaced with stored
            ' text, while any other textarea keeps its page content.
            For Each textAreaElement In AxWebBrowser1.Document.forms(index).getElementsByTagName("TEXTAREA")
                Try
                    If (textAreaElement.name Is Nothing) = False Then
                        Select Case textAreaElement.name
                            Case "Description_plain"
                                ' AutoBr replaces only CRLF pairs with "<br>". A lone LF is left
                                ' as it is.
                                If CurrentSellingData.AutoBr Then
                                    ' When Edition is not True, a right-aligned footer link is
                                    ' appended to the description before encoding.
                                    If Edition = True Then
                                        ' For example, "a" CRLF "b" is sent as the encoding of
                                        ' "a<br>b".
                                        desc = UrlEncode(CurrentSellingData.Description.Replace(vbNewLine, "<br>"), Encoding.GetEncoding("euc-jp"))
                                    Else
                                        desc = UrlEncode(CurrentSellingData.Description.Replace(vbNewLine, "<br>") & "<div align=""right""><a href=""http://www.auctiontool.example/"" target=""new""><font size=""2"" color=""#666666"">こちらのオークションは、おまかせ君を利用して出品されました。</font></a></div>", Encoding.GetEncoding("euc-jp"))
                                    End If
                                Else
                                    If Edition = True Then
                                        ' Without AutoBr, line breaks stay in the text and are
                                        ' percent-encoded as %0d%0a.
                                        desc = UrlEncode(CurrentSellingData.Description, Encoding.GetEncoding("euc-jp"))
                                    Else
                                        desc = UrlEncode(CurrentSellingData.Description & "<div align=""right""><a href=""http://www.auctiontool.example/"" target=""new""><font size=""2"" color=""#666666"">こちらのオークションは、おまかせ君を利用して出品されました。</font></a></div>", Encoding.GetEncoding("euc-jp"))
                                    End If
                                End If
                                ' The same encoded text goes under the textarea's own name and
                                ' under "Description". This is why the hidden "Description" input
                                ' is skipped in the INPUT loop, so it appears only once.
                                PostStringValue = PostStringValue & "&" & textAreaElement.name & "=" & desc
                                PostStringValue = PostStringValue & "&Description=" & desc
                            Case Else
                                ' Other textareas are sent with their current page content.
                                PostStringValue = PostStringValue & "&" & textAreaElement.name & "=" & UrlEncode(textAreaElement.value, Encoding.GetEncoding("euc-jp"))
                        End Select
                    End If
                Catch exp As Exception
                    MessageBox.Show("HTMLページの解析時にエラーが発生しました。" & vbNewLine & vbNewLine & exp.ToString, "解析エラー(3)", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
            Next
            ' Substring(1) drops the leading "&" of the first pair. If no field was collected, the
            ' string is empty, Substring(1) throws, and the outer handler reports it. ASCII
            ' encoding turns any non-ASCII character into "?", so every value must already be
            ' ASCII at this point.
            Dim PostString As Byte() = Encoding.ASCII.GetBytes(PostStringValue.Substring(1))
            ' Passing post data makes Navigate send a POST to URL instead of a GET.
            AxWebBrowser1.Navigate(URL, Nothing, Nothing, PostString, Nothing)
            ' The body references are cleared and a full garbage collection is forced only after
            ' Navigate has been called.
            PostStringValue = Nothing
            PostString = Nothing
            GC.Collect()
        Catch exp As Exception
            ' Errors from the form lookup, from Substring on an empty body or from Navigate end
            ' here. Nothing has been posted if the error comes before Navigate.
            MessageBox.Show("解析データの送信時にエラーが発生しました。" & vbNewLine & vbNewLine & exp.ToString, "解析エラー(4)", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
End Class
