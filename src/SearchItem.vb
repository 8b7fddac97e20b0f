' Lists items gained in the chat log in a grid, with price, weight and totals. setData reads the
' text in Form1.Readbuf line by line, joins wrapped lines, and strips tags and listed words. It
' turns each item-gain line (and, if CB_equip is checked, each equip line) into a grid row priced
' through Form1.RoItems. Lines where a listed character writes a 計算 expression become rows holding
' the result from DorlelinCalc. Load must run first, because it creates the table and builds rRmv2
' and rCalc; grid events then total subtotals, hide unpriced rows and open item pages.
Imports System.Text.RegularExpressions

Public Class SearchItem

    ''' <summary>
    ''' Group 1 takes the text before the count and group 2 takes the count, so for 'A 剣 [3] 5 個獲得'
    ''' group 1 is 'A 剣 [3]' and group 2 is '5'.
    ''' </summary>
    Dim rItem As Regex = New Regex("^(.*?) ([0-9]*) 個獲得", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' The equip name is group 3, so setData takes it with a count of 1.
    ''' </summary>
    Dim rItem2 As Regex = New Regex("^(?<3>.*?)アイテムが装備できました。", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Removes half- or full-width angle-bracket tags, a leading +N refine mark and the ダブル, トリプル
    ''' and クワドロプル prefixes, each together with the space after it.
    ''' </summary>
    Dim rRmv1 As Regex = New Regex("<.*?> |＜.*?＞ |^\+[0-9] |ダブル |トリプル |クワドロプル ", RegexOptions.Singleline)
    ''' <summary>
    ''' Matches from the start of the text up to the first の, so each Replace in CheckUserItem drops
    ''' one prefix of that form.
    ''' </summary>
    Dim rUname As Regex = New Regex("^.*?の", RegexOptions.IgnoreCase)
    Dim rRmv2 As Regex
    Dim rCut As Regex
    Dim rCalc As Regex

    ''' <summary>
    ''' The table is created in Load; setData exits while it is Nothing and clears it before each
    ''' rebuild.
    ''' </summary>
    Dim dtt As DataTable
    ''' <summary>
    ''' Starts at Date.MinValue, so the first isNeedUpdate call with any real date returns True.
    ''' </summary>
    Dim lastUpdate As Date
    Dim cal As New DorlelinCalc

    Public Function isNeedUpdate(dt As Date) As Boolean
        Return dt > lastUpdate
    End Function


    ''' <summary>
    ''' Stores the window position and size under the IC_ keys that Load reads back, saves the
    ''' options, then tells Form1 that this window closed.
    ''' </summary>
    Private Sub SearchItem_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Form1.MeOpt.SetRow("IC_X", Me.Location.X.ToString, "")
        Form1.MeOpt.SetRow("IC_Y", Me.Location.Y.ToString, "")
        Form1.MeOpt.SetRow("IC_W", Me.Width.ToString, "")
        Form1.MeOpt.SetRow("IC_H", Me.Height.ToString, "")
        Form1.SaveOpt()
        Form1.SearchItem_Close()
    End Sub

    Private Sub SearchItem_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Columns are built in a fixed order and other methods address cells by index: 1 is the
        ' item name, 2 the price, 3 the weight, 4 price per weight, 5 the count, 6 the subtotal
        ' and 7 the note.
        With DG
            .AutoGenerateColumns = False

            dtt = New DataTable
            .DataSource = dtt

            Dim C0 As New DataGridViewTextBoxColumn
            C0.DataPropertyName = "chat"
            C0.Name = "chat"
            C0.HeaderText = "チャット"
            C0.Width = .Width() - 40 - 480
            .Columns.Add(C0)

            ' The name is a link column, so clicking a priced item opens its page; setData swaps
            ' in a plain text cell where there is no price.
            Dim C1 As New DataGridViewLinkColumn
            C1.DataPropertyName = "name"
            C1.Name = "name"
            C1.HeaderText = "アイテム名"
            C1.Width = 120
            C1.ToolTipText = ""
            .Columns.Add(C1)

            Dim C2 As New DataGridViewTextBoxColumn
            C2.DataPropertyName = "cost"
            C2.Name = "cost"
            C2.HeaderText = "OC10 価格"
            C2.Width = 60
            C2.ToolTipText = "左クリックでUnitrixに接続"
            C2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Add(C2)

            Dim C3 As New DataGridViewTextBoxColumn
            C3.DataPropertyName = "weight"
            C3.Name = "weight"
            C3.HeaderText = "重量"
            C3.Width = 60
            C3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Add(C3)

            Dim C9 As New DataGridViewTextBoxColumn
            C9.DataPropertyName = "weight"
            C9.Name = "weight"
            C9.HeaderText = "価格/重量"
            C9.Width = 60
            C9.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Add(C9)

            Dim C4 As New DataGridViewTextBoxColumn
            C4.DataPropertyName = "num"
            C4.Name = "num"
            C4.HeaderText = "個数"
            C4.Width = 60
            C4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Add(C4)

            Dim C5 As New DataGridViewTextBoxColumn
            C5.DataPropertyName = "value"
            C5.Name = "value"
            C5.HeaderText = "小計"
            C5.Width = 60
            C5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns.Add(C5)

            Dim C6 As New DataGridViewTextBoxColumn
            C6.DataPropertyName = "text"
            C6.Name = "text"
            C6.HeaderText = "備考"
            C6.Width = 60
            .Columns.Add(C6)

            .AdvancedCellBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
            .AdvancedCellBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
            .AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
            .AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.None
        End With

        Me.Location = New Point(Form1.MeOpt.GetInt("IC_X"), Form1.MeOpt.GetInt("IC_Y"))
        Me.Width = Form1.MeOpt.GetInt("IC_W")
        Me.Height = Form1.MeOpt.GetInt("IC_H")

        ' Each BottomList entry, followed by a space, becomes one alternative of rRmv2, which
        ' setData uses to strip those words; the entries are not escaped, so they act as patterns.
        Dim tmp As String = ""
        For Each l As String In Form1.BottomList.Items
            tmp = tmp & l & " |"
        Next
        rRmv2 = New Regex(tmp, RegexOptions.Singleline)

        tmp = ""
        ' Character names are escaped and joined into an alternation anchored at the line start;
        ' for names A and B the pattern is ^(?:A|B) : 計算 (.*), and group 1 captures the
        ' expression.
        For Each cp As CharacterInfo In Form1.LB_Charname.Items
            If cp.CharacterName <> Nothing Then
                tmp = tmp & Regex.Escape(cp.CharacterName) & "|"
            End If
        Next

        If tmp <> "" Then
            tmp = "^(?:" & tmp.Substring(0, tmp.Length - 1) & ") : 計算 (.*)"
            rCalc = New Regex(tmp, RegexOptions.Singleline)
        Else
            ' This fallback keeps rCalc set, so setData can call Match even when no character
            ' names are listed.
            rCalc = New Regex("不可能一致 : 計算 (.*)", RegexOptions.Singleline)
        End If
    End Sub

    Private Sub DG_resize(sender As Object, e As EventArgs) Handles DG.Resize
        If DG.DataSource IsNot Nothing Then
            ' The seven fixed columns take 120 + 6 × 60 = 480 pixels, plus 40 more. The chat
            ' column gets the rest, for example 583 − 520 = 63, and no less than its minimum.
            DG.Columns(0).Width = Math.Max(DG.Columns(0).MinimumWidth, DG.Width - 40 - 480)
            DG.Columns(1).Width = 120
            DG.Columns(2).Width = 60
            DG.Columns(3).Width = 60
            DG.Columns(4).Width = 60
            DG.Columns(5).Width = 60
            DG.Columns(6).Width = 60
            DG.Columns(7).Width = 60
        End If
    End Sub

    ''' <summary>
    ''' Adds every numeric subtotal (column 6) in the grid into Total, skipping empty or non-numeric
    ''' cells.
    ''' </summary>
    Private Sub calcAll()
        Dim add As Integer = 0
        For Each dr As DataGridViewRow In DG.Rows
            If IsNumeric(dr.Cells(6).Value) Then
                add += dr.Cells(6).Value
            End If
        Next
        Total.Text = add.ToString
    End Sub

    ''' <summary>
    ''' When checked, rows with an empty price cell get height 0 so they are hidden; unchecking
    ''' restores the template height on every row.
    ''' </summary>
    Private Sub CB_Close_CheckedChanged(sender As Object, e As EventArgs) Handles CB_Close.CheckedChanged
        For Each dr As DataGridViewRow In DG.Rows
            If CB_Close.Checked And dr.Cells(2).Value = "" Then
                dr.Height = 0
            Else
                dr.Height = DG.RowTemplate.Height
            End If
        Next
    End Sub

    Private Sub DG_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellContentClick
        ' Header clicks (row −1) are ignored, and nothing opens unless the row's name resolves to
        ' an item id through RoItems.
        If e.RowIndex <> -1 Then
            Dim id As String = DG.Item(1, e.RowIndex).Value.ToString
            id = Form1.RoItems.GetIdbyName(id)
            If id <> "" Then
                If DG.Columns(e.ColumnIndex).Name = "name" Then
                    Dim itmname As String = DG.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                    Dim itmid As String = Form1.RoItems.GetIdbyName(itmname)
                    If itmid <> "" Then
                        Dim url As String = "http://itemdb.example/" & itmid & ".html"
                        System.Diagnostics.Process.Start(url)
                    End If
                ElseIf DG.Columns(e.ColumnIndex).Name = "cost" Then
                    ' Nothing opens while the first server entry is selected; the price column
                    ' sits right after the name column, so ColumnIndex − 1 reads the name.
                    If Form1.CB_Server.SelectedIndex = 0 Then Exit Sub

                    Dim itmname As String = DG.Item(e.ColumnIndex - 1, e.RowIndex).Value.ToString
                    itmname = itmname.Replace(" ", "")
                    itmname = Uri.EscapeDataString(itmname)
                    Dim url As String = "http://unitrix.net?w=" + Form1.CB_Server.SelectedItem + "&i=" + itmname
                    System.Diagnostics.Process.Start(url)
                End If
            End If
        End If
    End Sub

    Private Sub DG_CellSelect(sender As Object, e As EventArgs) Handles DG.SelectionChanged
        Dim add As Integer = 0

        For Each c As DataGridViewCell In DG.SelectedCells
            If IsNumeric(c.Value) Then
                If c.ColumnIndex = 6 Then add += c.Value
            End If
        Next

        SelectTotal.Text = add.ToString
    End Sub


    ''' <summary>
    ''' One handler serves four menu items, told apart by the sender's name.
    ''' </summary>
    Private Sub MI_Set_Click(sender As Object, e As EventArgs) Handles MI_Set.Click, MI_roween.Click, MI_Unitrix.Click, MI_Official.Click
        Dim tmp As String = ""

        If DG.SelectedCells.Count = 0 Then Exit Sub

        ' One flag per row, so a row with several selected cells is handled once and rows are
        ' visited in grid order, not selection order.
        Dim selflag As New List(Of Boolean)

        For i = 0 To DG.RowCount - 1
            selflag.Add(False)
        Next

        For Each c As DataGridViewCell In DG.SelectedCells
            selflag(c.RowIndex) = True
        Next

        For k = 0 To DG.RowCount - 1
            If selflag(k) Then
                If sender.name = "MI_Set" Then
                    ' Each name is added to Form1's history and collected, one per line, for the
                    ' confirmation box shown after the loop.
                    Form1.AddHistory(DG.Rows(k).Cells(1).Value.ToString)
                    tmp = tmp & DG.Rows(k).Cells(1).Value.ToString + vbCrLf

                ElseIf sender.name = "MI_roween" Then ' rroween
                    tmp = DG.Rows(k).Cells(1).Value.ToString
                    tmp = Form1.RoItems.GetIdbyName(tmp)
                    ' A row whose name has no id ends the whole handler, so later selected rows
                    ' are not opened.
                    If tmp = "" Then Exit Sub

                    Dim url As String = "http://itemdb.example/" & tmp & ".html"
                    System.Diagnostics.Process.Start(url)
                ElseIf sender.name = "MI_Unitrix" Then ' Unitrix
                    If Form1.CB_Server.SelectedIndex = 0 Then Exit Sub
                    tmp = DG.Rows(k).Cells(1).Value.ToString
                    ' Spaces are removed and the name is percent-escaped before it goes into the
                    ' query string along with the selected server.
                    tmp = tmp.Replace(" ", "")
                    tmp = Uri.EscapeDataString(tmp)
                    Dim url As String = "http://unitrix.net?w=" + Form1.CB_Server.SelectedItem + "&i=" + tmp
                    System.Diagnostics.Process.Start(url)
                ElseIf sender.name = "MI_Official" Then ' 公式
                    If Form1.CB_Server.SelectedIndex = 0 Then Exit Sub
                    tmp = DG.Rows(k).Cells(1).Value.ToString
                    tmp = Form1.RoItems.GetIdbyName(tmp)
                    If tmp = "" Then Exit Sub
                    tmp = Uri.EscapeDataString(tmp)
                    Dim url As String = "https://rotool.gungho.jp/item/" & tmp
                    System.Diagnostics.Process.Start(url)
                End If
            End If
        Next

        If sender.name = "MI_Set" Then
            Dim t As New TMsgBox("記録しました。" & vbNewLine & tmp, MsgBoxStyle.OkOnly)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from Form1.Readbuf when dt is newer than the last rebuild; the whole
    ''' buffer is parsed on every run.
    ''' </summary>
    Public Sub setData(dt As Date)
        Dim sr_rb As New System.IO.StringReader(Form1.Readbuf.Text)

        Dim chat, next_chat, h, tmp As String
        Dim m As Match
        Dim sp_txt(10) As String

        If dtt Is Nothing Then Exit Sub
        If Not isNeedUpdate(dt) Then Exit Sub

        ' rCut is rebuilt on each run while CB_cut is checked, so changes to the Form1 options
        ' take effect on the next rebuild.
        If CB_cut.Checked Then
            rCut = CreateCutReg()
        End If

        lastUpdate = dt

        dtt.Clear()

        chat = "" ' 改行のif文に使う

        Do While sr_rb.Peek() > -1
            ' chat holds a line read ahead to finish a wrapped line; when it is set, this pass
            ' starts from it instead of reading, and h keeps the unjoined text shown in the chat
            ' column.
            If chat <> "" Then
                next_chat = chat
                h = next_chat
                chat = ""
            Else
                next_chat = sr_rb.ReadLine
                h = next_chat
                chat = ""
            End If

            If next_chat <> "" Then
                ' 句点等以外で終わる行なら
                If Not (next_chat.EndsWith("。") Or
                        next_chat.EndsWith("ドロップ") Or
                        next_chat.EndsWith("！") Or
                        next_chat.EndsWith("？") Or
                        next_chat.EndsWith("宝箱が出現した") Or
                        next_chat.EndsWith("獲得") Or
                        next_chat.EndsWith("失敗") Or
                        next_chat.EndsWith("アイテム鑑定成功") Or
                        next_chat.EndsWith("is Saved.") Or
                        next_chat.EndsWith("=====") Or
                        next_chat.EndsWith("各自で取得") Or
                        next_chat.EndsWith("全体で共有") Or
                        next_chat.EndsWith("公平に分配") Or
                        next_chat.EndsWith("移動します") Or
                        next_chat.EndsWith("現れた") Or
                        next_chat.Contains(" : ") Or
                        next_chat.EndsWith("成功した")) Then

                    ' A line ending in none of the markers above, and without ' : ', is taken as
                    ' cut off, so the following line is read and appended; a following line that
                    ' starts with メモリアルダンジョン or スキル使用失敗 is not appended and is dropped.
                    chat = sr_rb.ReadLine
                    If chat Is Nothing Then chat = ""
                    If chat.StartsWith("メモリアルダンジョン") Or chat.StartsWith("スキル使用失敗") Then
                        chat = ""
                    End If
                End If

                ' chat stays set, so the appended line is also handled on its own in the next
                ' pass.
                next_chat = next_chat & chat

                ' Tags, refine marks and BottomList words are stripped before any matching, so the
                ' patterns below see bare names.
                next_chat = rRmv1.Replace(next_chat, "")
                next_chat = rRmv2.Replace(next_chat, "")

                If CB_cut.Checked Then
                    ' Each cut-pattern match empties the table, so only rows after the last match
                    ' in the buffer remain.
                    If rCut.Match(next_chat).Success Then
                        dtt.Clear()
                    End If
                End If

                ' System and NPC lines are skipped outright, so they never become item or
                ' calculation rows.
                If Not (next_chat.StartsWith("呼び出しが許可された状態です。") Or
                        next_chat.StartsWith("装備を非公開にします。") Or
                        next_chat.StartsWith("ペット自動給餌") Or
                        next_chat.Contains("]クエストの [") Or
                        next_chat.Contains("：道具商人") Or
                        next_chat.Contains("：髪型変更") Or
                        next_chat.EndsWith("エモーションを販売中です。")) Then
                    m = rItem.Match(next_chat)

                    ' The equip pattern is tried only when the gain pattern fails and CB_equip is
                    ' checked.
                    If m.Success = False And CB_equip.Checked Then
                        m = rItem2.Match(next_chat)
                    End If

                    Dim tmp3 As String = ""
                    Dim tmp4 As String = ""
                    Dim c As String = ""
                    Dim costtxt As String = ""
                    Dim itmtxt As String = ""

                    If m.Success Then
                        dtt.Rows.Add()
                        ' The chat cell shows h, the line as read before joining and stripping.
                        DG.Rows(DG.Rows.Count - 1).Cells(0).Value = h

                        If m.Groups(1).ToString <> "" Then
                            ' The name comes from the last space-separated token; a bracketed last
                            ' token, or a preceding token that starts with [衣装] or [ECO], is
                            ' joined to its neighbour. For 'A 剣 [3]' the tokens are A, 剣 and [3],
                            ' giving '剣 [3]'.
                            sp_txt = m.Groups(1).ToString.Split(" "c)

                            Dim tmp1 As String
                            Dim tmp2 As String

                            If sp_txt.Length >= 2 Then
                                tmp1 = sp_txt(sp_txt.Length - 2)
                            Else
                                tmp1 = ""
                            End If

                            tmp2 = sp_txt.Last

                            If sp_txt.Last.StartsWith("[") Then
                                tmp3 = tmp1 + " " + tmp2
                            ElseIf tmp1.StartsWith("[衣装]") Then
                                tmp3 = tmp1 + " " + tmp2
                            ElseIf tmp1.StartsWith("[ECO]") Then
                                tmp3 = tmp1 + " " + tmp2
                            Else
                                tmp3 = sp_txt.Last
                            End If

                            tmp3 = CheckUserItem(tmp3)

                            c = m.Groups(2).ToString()

                            costtxt = Form1.RoItems.GetSelCostbyName(tmp3)

                            tmp4 = Form1.RoItems.GetWeightbyName(tmp3)

                            itmtxt = Form1.RoItems.GetTextbyName(tmp3)
                        ElseIf m.Groups(3).ToString() <> "" Then
                            ' A space is appended so that the rRmv1 and rRmv2 alternatives, which
                            ' each end in a space, can also match at the end; the result is
                            ' trimmed before splitting.
                            tmp = m.Groups(3).ToString() + " "

                            tmp = rRmv1.Replace(tmp, "")
                            tmp = rRmv2.Replace(tmp, "")
                            tmp = tmp.Trim(" "c)

                            sp_txt = tmp.Split(" "c)

                            ' Here only a bracketed last token is joined with the one before it,
                            ' and the count is fixed at 1.
                            If sp_txt.Last.StartsWith("[") Then
                                tmp3 = sp_txt(sp_txt.Length - 2) + " " + sp_txt.Last
                            Else
                                tmp3 = sp_txt.Last
                            End If
                            costtxt = Form1.RoItems.GetSelCostbyName(tmp3)
                            c = 1

                            tmp4 = Form1.RoItems.GetWeightbyName(tmp3)

                            itmtxt = Form1.RoItems.GetTextbyName(tmp3)
                        End If

                        ' An unpriced item gets a plain text cell in place of the link cell, so it
                        ' cannot be clicked.
                        If costtxt = "" Then
                            DG.Rows(DG.Rows.Count - 1).Cells(1) = New DataGridViewTextBoxCell
                        End If

                        DG.Rows(DG.Rows.Count - 1).Cells(1).Value = tmp3
                        DG.Rows(DG.Rows.Count - 1).Cells(2).Value = costtxt
                        DG.Rows(DG.Rows.Count - 1).Cells(3).Value = tmp4

                        ' Price per weight is shown only when both values are known and the weight
                        ' is not 0; for example, 1000 over 20 gives 50.0.
                        If tmp4 <> "" And costtxt <> "" And tmp4 <> "0" Then
                            DG.Rows(DG.Rows.Count - 1).Cells(4).Value = (Single.Parse(costtxt) / Single.Parse(tmp4)).ToString("######.0")
                        End If

                        DG.Rows(DG.Rows.Count - 1).Cells(5).Value = c
                        ' The subtotal is count × price, for example 5 × 1000 = 5000; calcAll and
                        ' DG_CellSelect add up this column.
                        If IsNumeric(costtxt) And IsNumeric(c) Then
                            DG.Rows(DG.Rows.Count - 1).Cells(6).Value = CDbl(c) * CDbl(costtxt)
                        End If

                        DG.Rows(DG.Rows.Count - 1).Cells(7).Value = itmtxt
                    Else
                        ' A non-item line is checked for a listed character's 計算 expression. The
                        ' expression goes in the name column and the cal.CalcString result in the
                        ' price column, both as plain text cells, with no subtotal.
                        m = rCalc.Match(next_chat)
                        If m.Success Then

                            tmp3 = m.Groups(1).ToString
                            costtxt = cal.CalcString(tmp3)

                            dtt.Rows.Add()
                            DG.Rows(DG.Rows.Count - 1).Cells(0).Value = next_chat

                            DG.Rows(DG.Rows.Count - 1).Cells(1) = New DataGridViewTextBoxCell
                            DG.Rows(DG.Rows.Count - 1).Cells(1).Value = tmp3

                            DG.Rows(DG.Rows.Count - 1).Cells(2) = New DataGridViewTextBoxCell
                            DG.Rows(DG.Rows.Count - 1).Cells(2).Value = costtxt
                        End If
                    End If
                End If
            End If
        Loop

        sr_rb.Close()

        ' Total is refreshed only when exactly one cell outside the subtotal column is selected,
        ' and the selection sum is reset to 0.
        If DG.SelectedCells.Count = 1 Then
            If DG.SelectedCells(0).ColumnIndex <> 6 Then
                calcAll()
            End If
        End If

        SelectTotal.Text = 0
    End Sub

    ''' <summary>
    ''' Builds the pattern whose matches empty the table in setData, taking the first Form1 option
    ''' that applies: costume equip lines, a listed character writing one character four times (e.g.
    ''' 'Name : ああああ', via the backreference \k&lt;c&gt;), or the TB_cutText text followed by ' N
    ''' 個獲得'; otherwise a fixed literal is used.
    ''' </summary>
    Private Function CreateCutReg() As Regex
        Dim tmp = ""

        If Form1.RB_Wear.Checked Then
            tmp = "\[衣装\] .+が装備"
        ElseIf Form1.RB_4char.Checked Then
            For Each cp As CharacterInfo In Form1.LB_Charname.Items
                If cp.CharacterName <> Nothing Then
                    tmp = tmp & "|^" & Regex.Escape(cp.CharacterName) & " : (?<c>.)\k<c>\k<c>\k<c>"
                End If
            Next
            ' Each name adds '|^name : ...', so Substring(1) drops the leading bar.
            If tmp <> "" Then tmp = tmp.Substring(1) Else tmp = "yamadahanako"
        ElseIf Form1.TB_cutText.Text <> "" Then
            tmp = Form1.TB_cutText.Text
            ' Square brackets are escaped so that names with slot marks such as [1] match
            ' literally.
            tmp = tmp.Replace("[", "\[")
            tmp = tmp.Replace("]", "\]")
            tmp = tmp & " [0-9]+ 個獲得"
        Else
            tmp = "yamadahanako"
        End If

        If Form1.CB_cut_save.Checked Then
            If tmp <> "" Then tmp = tmp & "|"
            ' The saved chat text is added as one more alternative, escaped so that it matches
            ' itself.
            tmp = tmp & Regex.Escape(Form1.LChat.Text)
        End If
        Return New Regex(tmp, RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' Finds the form of a name that RoItems knows by dropping one leading '…の' prefix at a time
    ''' through rUname; for 'AのBの剣' it tries 'AのBの剣', then 'Bの剣', then '剣'.
    ''' </summary>
    Private Function CheckUserItem(inname As String) As String
        Dim lastbracket As Boolean = inname.EndsWith("]")

        Dim tmp2 As String = inname

        While tmp2.Contains("の")
            If Form1.RoItems.GetIdbyName(tmp2) <> "" Then
                Return tmp2
            End If

            ' A name that does not end with ']' is also looked up with ' [0]' appended, and that
            ' form is returned if it is known.
            If Not lastbracket And Form1.RoItems.GetIdbyName(tmp2 + " [0]") <> "" Then
                Return tmp2 + " [0]"
            End If

            tmp2 = rUname.Replace(tmp2, "")
        End While

        If Form1.RoItems.GetIdbyName(tmp2) <> "" Then
            Return tmp2
        End If

        If Not lastbracket And Form1.RoItems.GetIdbyName(tmp2 + " [0]") <> "" Then
            Return tmp2 + " [0]"
        End If

        ' If no form is known, the input comes back unchanged and is still shown as the row's
        ' name.
        Return inname
    End Function

End Class
