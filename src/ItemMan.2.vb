' Builds and maintains the item table held in Form1.RoItems by scraping web pages and reading a
' local slot file. GetHtml downloads the page named in TB_URL and writes the text, or an error
' message, into TB_Roween. TB_Roween's TextChanged handler then parses that text: the site root is
' read as a list of ids and names, and any other page as one item's weight and cost. The field ac
' holds the id being fetched and ties the steps together. GetItemList and the checkbox set ac,
' GetItemData advances it, and Timer1 calls getItemAuto to fetch the next id.
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Net.Http
Imports System.IO
Imports System.Text

Public Class ItemMan

    ''' <summary>
    ''' Captures the level-0 cost figure, commas included; for example, "1,200 z" gives "1,200".
    ''' </summary>
    Private rCost As New Regex("OC&nbsp;&nbsp;Lv.0</td><td class=""rgt stg"">([0-9,]+) z</td>", RegexOptions.IgnoreCase)
    Private rweight As New Regex("重量 : ([0-9]+)", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Group 1 is the numeric page id and group 2 the link text; the lazy .+? stops at the first
    ''' closing tag.
    ''' </summary>
    Private rItem As New Regex("a href=""/([0-9]+)\.html"">(.+?)</a>",
                           RegexOptions.IgnoreCase)
    ''' <summary>
    ''' GetItemData stores parsed values under this id and then increments it.
    ''' </summary>
    Private ac As Integer = 499

    Public Sub setData()
        DGV1.DataSource = Form1.RoItems
    End Sub
    Private Sub ItemMan_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub BTN_save_Click(sender As Object, e As EventArgs) Handles BTN_save.Click
        Form1.SaveItem()
    End Sub

    Private Sub BTN_LOAD_Click(sender As Object, e As EventArgs) Handles BTN_LOAD.Click
        Form1.LoadItem()
    End Sub

    ''' <summary>
    ''' Reads the slot file in the working directory. Lines starting with # are gathered into errstr
    ''' and passed to the next data line. For a data line "1201#3#", i is 4, and Substring(5, 7-4-2)
    ''' gives "3", so the final character is dropped.
    ''' </summary>
    Private Sub CheckSlot_Click(sender As Object, e As EventArgs)
        Dim encS As System.Text.Encoding = System.Text.Encoding.GetEncoding(932)
        Dim encU As System.Text.Encoding = System.Text.Encoding.Unicode
        Dim b() As Byte = New Byte() {}
        Dim s As String
        Dim errstr As String
        Dim currentDir As String = System.IO.Directory.GetCurrentDirectory()
        Dim Path As String = currentDir & "\itemslotcounttable.txt"
        Dim sr As IO.StreamReader
        Dim tmp As String
        Dim i As Integer

        If System.IO.File.Exists(Path) Then
            sr = New IO.StreamReader(Path, System.Text.Encoding.GetEncoding("shift_jis"))
            errstr = ""
            '１行ずつ読み込む
            While (sr.Peek() <> -1)
                tmp = sr.ReadLine()
                b = encS.GetBytes(tmp)
                s = encU.GetString(System.Text.Encoding.Convert(encS, encU, b))
                ' Empty lines are skipped here because Substring(0, 1) would throw on them.
                If s = "" Then Continue While
                If s.Substring(0, 1) <> "#" Then
                    i = s.IndexOf("#")
                    If i <> -1 Then

                        Dim id As String = s.Substring(0, i).Trim
                        Dim name As String = Form1.RoItems.GetName(id)
                        ' Only ids already in the table get the slot suffix; unknown ids are
                        ' ignored.
                        If name <> "" Then
                            Form1.RoItems.SetRow(id, name & " [" & s.Substring(i + 1, s.Length - i - 2).Trim & "]", "", errstr, "")
                        End If
                        ' Collected # lines are cleared after every data line, even when the id is
                        ' unknown, so they attach to one data line only.
                        errstr = ""
                    End If
                Else
                    errstr &= s & vbCrLf
                End If
            End While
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
    ''' Fires on every write by GetHtml, error text included, so a failed detail fetch still runs
    ''' GetItemData.
    ''' </summary>
    Private Sub TB_Roween_TextChanged(sender As Object, e As EventArgs) Handles TB_Roween.TextChanged
        If TB_URL.Text = "http://roween.lies.jp" Then
            GetItemList()
        Else
            GetItemData()
        End If
    End Sub
    Private Sub GetItemData()
        Dim m As Match = rweight.Match(TB_Roween.Text)
        Dim wei As Integer
        If m.Success Then
            TB_Weight.Text = m.Groups(1).ToString()
            wei = Integer.Parse(TB_Weight.Text, System.Globalization.NumberStyles.AllowThousands)
            Form1.RoItems.setWeighttoId(ac.ToString(), wei)
        End If
        m = rCost.Match(TB_Roween.Text)
        Dim cost As Integer
        If m.Success Then
            TB_Value.Text = m.Groups(1).ToString()
            ' The parsed cost is doubled before storing; "1,200" becomes 1200, then 2400.
            cost = Integer.Parse(TB_Value.Text, System.Globalization.NumberStyles.AllowThousands) * 2
            Form1.RoItems.setCosttoId(ac.ToString(), cost)
        End If
        ' ac moves on even when neither pattern matched, so a failed page is not retried.
        ac += 1
        TB_TID.Text = ac.ToString

        ' The table is saved when ac ends in 5 after a multiple of 50, such as 505 or 555.
        If (ac Mod 50) = 5 Then
            Form1.SaveItem()
        End If
    End Sub

    Private Sub GetItemList()
        Dim m As Match

        ' Escaped angle brackets are restored so that anchors shown as text also match rItem.
        Dim t As String = TB_Roween.Text.Replace("&lt;", "<")
        t = t.Replace("&gt;", ">")

        Dim ms As MatchCollection = rItem.Matches(t)
        For Each m In ms
            'マッチした２つのグループを出力
            Console.WriteLine("タグ:" & m.Groups(1).Value & vbCrLf & "タグ内の文字列:" & m.Groups(2).Value)
            ' Only ids not yet named are added; existing rows keep their names.
            If Form1.RoItems.GetName(m.Groups(1).ToString()) = "" Then
                Form1.RoItems.SetRow(m.Groups(1).ToString(), m.Groups(2).ToString(), "", "", "")
            End If
        Next
        ' This must come before the check, because CheckedChanged reads TB_TID into ac. If the box
        ' is already checked, no event fires, so ac is set here too.
        TB_TID.Text = "501"
        ac = 501
        If CheckBox1.Checked = False Then
            CheckBox1.Checked = True
        End If
        ' Fetches the first detail page at once; Timer1 continues from there.
        getItemAuto()
    End Sub

    Sub getItemAuto()
        ' Skips ids that already have a weight and fetches at most one page per call, starting at
        ' ac itself (GetItemData moves ac on). Past 35000 it saves and returns without fetching.
        While ac <= 35000
            If Form1.RoItems.isNeedGetWeight(ac.ToString()) = False Then
                ac += 1
                If (ac > 35000) Then
                    Form1.SaveItem()
                    Exit Sub
                End If
                Continue While
            End If
            TB_URL.Text = "http://roween.lies.jp/" & ac.ToString & ".html"
            GetHtml()
            Exit While
        End While
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Integer.Parse throws if TB_TID does not hold a plain integer.
        ac = Integer.Parse(TB_TID.Text)
        Timer1.Enabled = CheckBox1.Checked
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        getItemAuto()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        TB_URL.Text = "http://roween.lies.jp"
        GetHtml()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Form1.createServerItemlist()
    End Sub

    ''' <summary>
    ''' Async Sub, so callers return before the page arrives; results reach the parsers only through
    ''' TB_Roween.Text. With sw False, nothing is fetched.
    ''' </summary>
    Private Async Sub GetHtml(Optional sw As Boolean = True)
        Dim rUri As Uri

        ' A new client is created per call and disposed only after the awaited request ends.
        Using myclient As New HttpClient()

            'アクセス時のヘッダー（User-Agent）を副詞
            myclient.DefaultRequestHeaders.Add("User-Agent",
            "Mozilla/5.0 (Windows NT 6.3; Trident/7.0; rv:11.0) like Gecko")
            myclient.DefaultRequestHeaders.Add("Accept-Language", "ja-JP")

            '10秒でタイムアウト
            myclient.Timeout = TimeSpan.FromSeconds(10)

            Dim str As String
            Try
                'webページのhtmlを取得
                If sw Then
                    rUri = New Uri(TB_URL.Text)
                    str = Await myclient.GetStringAsync(rUri)
                    TB_Roween.Text = str
                End If

            Catch ex As HttpRequestException
                'ドメイン名解決に失敗した場合やタイムアウトなどの例外が発生した場合、
                '例外メッセージを書式をつけて表示するようにし、
                'ラッパー例外がなくなるまで繰り返す
                str = vbCr & "例外発生!"
                Dim ex_tmp As System.Exception = ex
                ' Walks the InnerException chain, appending each message to str.
                Do
                    str += vbCr & "例外メッセージ: {" & ex_tmp.Message & "}"
                    ex_tmp = ex_tmp.InnerException
                Loop While (ex_tmp IsNot Nothing)
                TB_Roween.Text = str

            Catch ex As TaskCanceledException
                str = vbCr & "タイムアウト!"
                Dim ex_tmp As System.Exception = ex
                str += vbCr & "例外メッセージ: {" & ex_tmp.Message & "}"
                TB_Roween.Text = str
            Catch ex As UriFormatException
                str = vbCr & "例外発生!" & vbCr & "例外メッセージ: {" & ex.Message & "}"
                TB_Roween.Text = str
            End Try

        End Using

    End Sub

End Class
