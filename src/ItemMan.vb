' Builds up an item table held in Form1.RoItems by downloading item pages and pulling names,
' weights and costs out of the HTML with regular expressions. GetHtml fetches the address in
' TB_URL and writes either the page or an error text into TB_Roween. The TextChanged handler of
' that box then routes the text by cmode to list import, ID-only import, unknown-ID probing or, by
' default, per-item parsing. Timer1 paces the automatic scans: each tick asks for one page,
' through getItemAuto, which walks ac up to maxID, or through getUnknownitemNext, which walks an
' ID range. ac, cmode and maxID are shared by all these handlers, so a response is read according
' to cmode when it arrives, not when it was requested.
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions

Public Class ItemMan
    ''' <summary>
    ''' Captures the comma-grouped amount before " z" in the cell after the OC Lv.0 label;
    ''' GetItemData parses it with AllowThousands so the commas are accepted.
    ''' </summary>
    Dim rCost As New Regex("OC&nbsp;&nbsp;Lv.0</td><td class=""rgt stg"">([0-9,]+) z</td>", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Captures a plain digit run inside a grey font tag after a fixed label; the pattern admits no
    ''' commas.
    ''' </summary>
    Dim rweight As New Regex("重量 : <font color=""#777777"">([0-9]+)</font>", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Group 1 is the numeric ID from a link of the form /&lt;digits&gt;.html and group 2 is the
    ''' link text, matched lazily up to the first closing anchor.
    ''' </summary>
    Dim rItem As New Regex("a href=""/([0-9]+)\.html"">(.+?)</a>", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' This pattern and the next both yield only a numeric item ID; GetItemListGangho runs both
    ''' over the same page.
    ''' </summary>
    Dim gunhoItem As New Regex("https://rotool\.gungho\.jp/monster/item\.php\?item=([0-9]+)""", RegexOptions.IgnoreCase)
    Dim gunhoItem2 As New Regex("https://rotool\.gungho\.jp/item/([0-9]+)""", RegexOptions.IgnoreCase)
    Dim gunhoItemName As New Regex("<p class=""itemname"">(.*)</p>", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Only this name pattern is ever applied; the name runs greedily to the last closing h1 on the
    ''' same line.
    ''' </summary>
    Dim gunhoItemName2 As New Regex("<h1 class=""conent-ttl"">(.*)</h1>", RegexOptions.IgnoreCase)

    ''' <summary>
    ''' Current item ID of the automatic scan, shared by getItemAuto, GetItemData and
    ''' CheckBox1_CheckedChanged; GetItemData increments it after each page it parses.
    ''' </summary>
    Dim ac As Integer = 499
    ''' <summary>
    ''' Selects how TB_Roween_TextChanged treats the next page text; an empty value means per-item
    ''' parsing.
    ''' </summary>
    Dim cmode As String
    ''' <summary>
    ''' Upper bound for getItemAuto, read from searchMaxID before each scan starts.
    ''' </summary>
    Dim maxID As Integer

    Public Sub setData()
        ' showRowbyID and forcedSetting work on the rows of this bound grid.
        TDGV1.DataSource = Form1.RoItems
    End Sub

    Private Sub ItemMan_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub BTN_save_Click(sender As Object, e As EventArgs) Handles BTN_save.Click
        Form1.SaveItem()
    End Sub

    Private Sub BTN_LOAD_Click(sender As Object, e As EventArgs) Handles BTN_LOAD.Click
        Form1.LoadItem()
    End Sub


    Private Sub CheckSlot_Click(sender As Object, e As EventArgs)

        Dim sBuff As String
        Dim sjisEnc As Encoding = Encoding.GetEncoding(932)
        Dim unicodeEnc As Encoding = Encoding.Unicode
        Dim sjis As Byte() = {}

        Dim path As String = System.IO.Directory.GetCurrentDirectory() & "\itemslotcounttable.txt"
        If IO.File.Exists(path) Then
            Dim sr As New System.IO.StreamReader(
                              path, System.Text.Encoding.GetEncoding("shift_jis"))

            Dim pqname As String = ""

            Do While sr.Peek() <> -1
                Dim s = sr.ReadLine()
                sjis = sjisEnc.GetBytes(s)
                sBuff = unicodeEnc.GetString(Encoding.Convert(sjisEnc, unicodeEnc, sjis))

                If sBuff <> "" Then
                    If sBuff.Substring(0, 1) <> "#" Then
                        Dim delimiter = sBuff.IndexOf("#")
                        If delimiter <> -1 Then
                            Dim pid = sBuff.Substring(0, delimiter).Trim()
                            Dim pqn = Form1.RoItems.GetName(pid)
                            If pqn <> "" Then
                                Form1.RoItems.SetRow(pid, pqn & " [" & sBuff.Substring(delimiter + 1, sBuff.Length - delimiter - 2).Trim() & "]", "", pqname, "")
                            End If
                            pqname = ""
                        End If
                    Else
                        pqname = pqname & sBuff & vbCrLf
                    End If
                End If
            Loop

            sr.Close()
        End If

    End Sub


    Private Sub BTN_search_Click(sender As Object, e As EventArgs) Handles BTN_search.Click
        TB_rslt.Text = Form1.RoItems.GetCost(TBtarget.Text)

    End Sub

    Private Sub BTN_Connect_Click(sender As Object, e As EventArgs) Handles BTN_Connect.Click
        GetHtml()
    End Sub

    ''' <summary>
    ''' Every write to TB_Roween lands here, including the error texts from GetHtml, so in default
    ''' mode a failed fetch still runs GetItemData and moves ac on.
    ''' </summary>
    Private Sub TB_Roween_TextChanged(sender As Object, e As EventArgs) Handles TB_Roween.TextChanged
        If cmode = "getitemlist" Then
            GetItemList()
            ' GetItemList's own fetch is still pending at its Await when this runs, so clearing
            ' cmode here means the page that arrives next goes to GetItemData.
            cmode = ""
        ElseIf cmode = "searchitemid" Then
            GetItemListGangho()
            cmode = ""
        ElseIf cmode = "searchunknownid" Then
            ' cmode is left set here, so Timer1_Tick keeps routing to getUnknownitemNext until
            ' DecideUnknownitemNext clears it.
            CheckUnknownIDResult()
        Else
            GetItemData()

        End If
    End Sub


    ''' <summary>
    ''' Parses the page for the current ac and writes each of weight, cost and name into the table
    ''' only when its pattern matches, then advances ac.
    ''' </summary>
    Private Sub GetItemData()

        Dim m = rweight.Match(TB_Roween.Text)
        If m.Success Then
            TB_Weight.Text = m.Groups(1).ToString()
            Dim w As Integer = Integer.Parse(TB_Weight.Text, System.Globalization.NumberStyles.AllowThousands)
            Form1.RoItems.setWeighttoId(ac.ToString(), w)

            showRowbyID(ac.ToString())


        End If

        m = rCost.Match(TB_Roween.Text)
        If m.Success Then
            TB_Value.Text = m.Groups(1).ToString()
            ' The stored cost is twice the shown amount: "1,250" parses to 1250 and is saved as
            ' 2500.
            Dim cs As Integer = Integer.Parse(TB_Value.Text, System.Globalization.NumberStyles.AllowThousands) * 2

            Form1.RoItems.setCosttoId(ac.ToString(), cs)

        End If

        m = gunhoItemName2.Match(TB_Roween.Text)
        If m.Success Then
            TB_Name.Text = m.Groups(1).ToString()
            If Not Form1.RoItems.GetName(ac.ToString()).Equals(TB_Name.Text) Then
                Form1.RoItems.setNametoId(ac.ToString(), TB_Name.Text)
            End If
            ' Names with this bracketed prefix get cost and weight set to 0, overriding any values
            ' parsed above.
            If TB_Name.Text.StartsWith("[衣装]") Then
                Form1.RoItems.setCosttoId(ac.ToString(), 0)
                Form1.RoItems.setWeighttoId(ac.ToString(), 0)
            End If
        Else
            TB_Name.Text = ""
        End If

        ' ac moves on whether or not anything matched, so a page with none of the patterns is
        ' passed over rather than retried.
        ac += 1
        TB_TID.Text = ac.ToString()
        ' The table is saved whenever the new ac leaves remainder 5 when divided by 50, that is at
        ' 505, 555, 605 and so on.
        If ac Mod 50 = 5 Then
            Form1.SaveItem()
        End If
    End Sub

    Private Sub GetItemList()

        ' Entities are decoded first so the anchor pattern can match markup the page shows as
        ' escaped text.
        Dim d As String = TB_Roween.Text.Replace("&lt;", "<")
        d = d.Replace("&gt;", ">")

        Dim mTD = rItem.Matches(d)
        Dim nm As String
        For Each itm As Match In mTD
            Console.WriteLine("タグ:" & itm.Groups(1).Value & vbCrLf & "タグ内の文字列:" & itm.Groups(2).Value)
            nm = itm.Groups(2).Value
            nm = nm.Replace(",", "")
            ' Only IDs with no name yet are added, so existing rows keep their data; the other
            ' three fields start empty.
            If Form1.RoItems.GetName(itm.Groups(1).ToString()) = "" Then
                Form1.RoItems.SetRow(itm.Groups(1).ToString(), nm, "", "", "")
            End If
        Next
        maxID = Form1.RoItems.searchMaxID()
        TB_TID.Text = "501"
        ' A box already checked raises no CheckedChanged, so ac is set here too.
        ac = 501
        If Not CheckBox1.Checked Then
            CheckBox1.Checked = True
        End If
        getItemAuto()
    End Sub

    Private Sub GetItemListGangho()
        Dim d As String = TB_Roween.Text.Replace("&lt;", "<")
        d = d.Replace("&gt;", ">")

        Dim mTD = gunhoItem.Matches(d)
        For Each itm As Match In mTD
            Console.WriteLine("アイテムID:" & itm.Groups(1).Value)
            If Form1.RoItems.GetName(itm.Groups(1).ToString()) = "" Then
                ' The ID doubles as a placeholder name, so GetName no longer returns empty for it
                ' and the row is not added twice.
                Form1.RoItems.SetRow(itm.Groups(1).ToString(), itm.Groups(1).ToString(), "", "", "")
            End If
        Next

        mTD = gunhoItem2.Matches(d)
        For Each itm As Match In mTD
            Console.WriteLine("アイテムID:" & itm.Groups(1).Value)
            If Form1.RoItems.GetName(itm.Groups(1).ToString()) = "" Then
                Form1.RoItems.SetRow(itm.Groups(1).ToString(), itm.Groups(1).ToString(), "", "", "")
            End If
        Next
        ' maxID bounds the weight scan that getItemAuto runs, up to the highest ID this page added.
        maxID = Form1.RoItems.searchMaxID()
        TB_TID.Text = "501"
        ' A box already checked raises no CheckedChanged, so ac is set here too.
        ac = 501
        If Not CheckBox1.Checked Then
            CheckBox1.Checked = True
        End If
        getItemAuto()
    End Sub

    ''' <summary>
    ''' The current ac is fetched when isNeedGetWeight picks it (GetItemData then moves ac on);
    ''' otherwise ac advances past the IDs it passes over. Past maxID it saves, unchecks CheckBox1
    ''' (which stops Timer1) and ends.
    ''' </summary>
    Public Sub getItemAuto()
        Do While Not Form1.RoItems.isNeedGetWeight(ac.ToString())
            ac += 1
            If ac > maxID Then
                Form1.SaveItem()
                CheckBox1.Checked = False
                MsgBox("End.")
                Exit Sub
            End If
        Loop


        ' Only the second address stays in TB_URL, and GetHtml reads it from there.
        TB_URL.Text = "https://rotool.gungho.jp/monster/item.php?item=" & ac.ToString()
        TB_URL.Text = "https://rotool.gungho.jp/item/" & ac.ToString()
        GetHtml()
    End Sub


    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Reseeds ac from TB_TID on every change; Integer.Parse throws if that box holds no
        ' number.
        ac = Integer.Parse(TB_TID.Text)
        Timer1.Enabled = CheckBox1.Checked
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Each tick starts a single fetch whose response is handled later in
        ' TB_Roween_TextChanged, so the timer interval sets the request pace.
        If cmode = "searchunknownid" Then
            getUnknownitemNext()
        Else
            getItemAuto()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        maxID = Form1.RoItems.searchMaxID()
        TB_TID.Text = "501"
        TB_URL.Text = "https://rotool.gungho.jp/item/501"
        If CB_hist.Checked Then
            TB_URL.Text = "https://itemlist.example/changelog.php"
            ' The history page is read first; GetItemList then starts the scan.
            cmode = "getitemlist"
            GetHtml()
            Exit Sub
        End If
        If Not CheckBox1.Checked Then
            CheckBox1.Checked = True
        End If
        getItemAuto()
    End Sub

    Private Sub BTN_Jump_Click(sender As Object, e As EventArgs) Handles BTN_Jump.Click
        showRowbyID(TBtarget.Text)

    End Sub

    Private Sub showRowbyID(tgtid As String)
        ' Linear search for the first row whose id cell equals the text; when no row matches, the
        ' scroll position stays as it was.
        For rcnt = 0 To TDGV1.RowCount - 1
            If TDGV1.Rows(rcnt).Cells("id").Value = tgtid Then
                TDGV1.FirstDisplayedScrollingRowIndex = rcnt
                Exit For
            End If
        Next
    End Sub

    Private Sub BTN_itemlist_Click(sender As Object, e As EventArgs) Handles BTN_itemlist.Click
        Form1.SaveServeItem(TB_Gen.Text)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        cmode = "searchitemid"
        GetHtml()
    End Sub

    Private Sub BTN_CreateDateNumber_Click(sender As Object, e As EventArgs) Handles BTN_CreateDateNumber.Click
        Dim dtdt As DateTime = DateTime.Now
        ' Ten characters: the eight digits of the current date followed by 00.
        TB_Gen.Text = dtdt.ToString("yyyyMMdd00")

    End Sub

    Private Sub BTN_StartIDScan_Click(sender As Object, e As EventArgs) Handles BTN_StartIDScan.Click
        TB_URL.Text = "https://rotool.gungho.jp/item/501"
        TB_URL.Text = "https://rotool.gungho.jp/item/" & TB_StartID.Text
        TB_TID.Text = TB_StartID.Text
        ' A blank or non-numeric end ID falls back to the start ID, and the scan then fetches only
        ' that one ID.
        If TB_EndID.Text = "" Then
            TB_EndID.Text = TB_StartID.Text
        End If
        If Not IsNumeric(TB_EndID.Text) Then
            TB_EndID.Text = TB_StartID.Text
        End If

        cmode = "searchunknownid"
        GetHtml()
    End Sub

    Private Sub CheckUnknownIDResult()
        ' A 404 makes GetStringAsync throw, and the error text GetHtml writes contains this
        ' status, so its absence counts as a found item.
        Dim iFound As Boolean = Not TB_Roween.Text.Contains("404 (Not Found)")

        TB_Name.Text = ""
        TB_Weight.Text = ""
        If iFound Then
            'name
            Dim m = gunhoItemName2.Match(TB_Roween.Text)
            If m.Success Then
                TB_Name.Text = m.Groups(1).ToString()
            End If

            m = rweight.Match(TB_Roween.Text)
            If m.Success Then
                TB_Weight.Text = m.Groups(1).ToString()
            End If
            ' Only found IDs get a row; after a 404 the table is left alone, and in both cases the
            ' scan moves on.
            Form1.RoItems.SetRow(TB_TID.Text, TB_Name.Text, "", TB_Weight.Text, "")
        End If
        DecideUnknownitemNext()

    End Sub

    Private Sub DecideUnknownitemNext()
        ' The next candidate is the first ID after TB_TID that has no name in the table yet.
        Dim rid As Integer = Integer.Parse(TB_TID.Text) + 1
        '定期更新を一旦止める
        Timer1.Enabled = False

        Dim ed As Integer = Integer.Parse(TB_EndID.Text)
        ' IDs that already have a name are skipped, so a range can be resumed without fetching
        ' known items again.
        While Form1.RoItems.GetName(rid.ToString) <> ""
            rid += 1
        End While
        TB_TID.Text = rid.ToString
        ' With start 1000 and end 1002, after 1000 rid is 1001 and the timer resumes; after 1001
        ' rid is 1002, equal to the end, so the scan stops with cmode cleared and the timer left
        ' off.
        If rid >= ed Then
            MsgBox("End.")
            cmode = ""
            Exit Sub
        End If

        TB_TID.Text = rid.ToString
        ' The timer's next tick calls getUnknownitemNext for this ID.
        Timer1.Enabled = True

    End Sub

    Private Sub getUnknownitemNext()
        TB_URL.Text = "https://rotool.gungho.jp/item/" & TB_TID.Text
        cmode = "searchunknownid"
        GetHtml()
    End Sub

    Private Sub forcedSetting()

        ' Stopping at RowCount - 2 leaves out the last grid row, which in a grid that allows
        ' adding rows is the empty new-row line.
        For i As Integer = 0 To TDGV1.RowCount - 2
            ' TB_TargetItem is used as a regular expression against the second column, so unless
            ' it is anchored it matches anywhere in the name.
            If System.Text.RegularExpressions.Regex.IsMatch(TDGV1.Rows(i).Cells(1).Value, TB_TargetItem.Text) Then
                TDGV1.Rows(i).Cells("weight").Value = TB_F_Weight.Text
                TDGV1.Rows(i).Cells("sale").Value = TB_F_VAL.Text
                TDGV1.Rows(i).Cells("OC10").Value = TB_F_OCVAL.Text
            End If
        Next
    End Sub

    Private Sub BTN_FORCESET_Click(sender As Object, e As EventArgs) Handles BTN_FORCESET.Click
        ' An empty pattern would match every name, so it is refused here.
        If TB_TargetItem.Text <> "" Then
            forcedSetting()
        End If

    End Sub

    ''' <summary>
    ''' With sw False nothing is fetched and TB_Roween stays unchanged. Callers do not await this
    ''' Async Sub: it returns at its Await and writes TB_Roween later, which drives the next step
    ''' through TextChanged.
    ''' </summary>
    Private Async Sub GetHtml(Optional sw As Boolean = True)
        'SSL通信するようにする
        Net.ServicePointManager.SecurityProtocol =
            Net.SecurityProtocolType.Tls11 Or
            Net.SecurityProtocolType.Tls12

        Dim url As Uri
        Using hc As New HttpClient()
            Dim result As String
            hc.DefaultRequestHeaders.Add("User-Agent", "Mozilla/5.0 (Windows NT 6.3; Trident/7.0; rv:11.0) like Gecko")
            hc.DefaultRequestHeaders.Add("Accept-Language", "ja-JP")
            ' A request that exceeds the timeout is cancelled and arrives as the
            ' TaskCanceledException caught below.
            hc.Timeout = System.TimeSpan.FromSeconds(10)

            Try
                If sw Then
                    url = New Uri(TB_URL.Text)
                    result = Await hc.GetStringAsync(url)
                    TB_Roween.Text = result
                End If

            Catch htr As HttpRequestException
                result = vbCr & "例外発生!" & Date.Now.ToString("yyyy/MM/dd HH:mm:ss.fff")
                Dim e As Exception = htr
                ' Walks the inner-exception chain so the message of each nested cause is appended
                ' after the outer one.
                While (e IsNot Nothing)
                    result = result + vbCrLf & "例外メッセージ: {" & e.Message & "}"
                    e = e.InnerException
                End While
                TB_Roween.Text = result
            Catch ttc As TaskCanceledException
                result = vbCr & "タイムアウト!" & Date.Now.ToString("yyyy/MM/dd HH:mm:ss.fff")
                result = result + vbCrLf & "例外メッセージ: {" & ttc.Message & "}"

                TB_Roween.Text = result
            Catch ufe As UriFormatException
                ' An empty or malformed URL is reported as a failed request is.
                result = vbCr & "例外発生!" & Date.Now.ToString("yyyy/MM/dd HH:mm:ss.fff")
                result = result + vbCrLf & "例外メッセージ: {" & ufe.Message & "}"
                TB_Roween.Text = result
            End Try


        End Using

    End Sub
End Class
