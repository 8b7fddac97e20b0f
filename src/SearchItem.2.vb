' A form that rebuilds a grid of acquired items from the chat log text in Form1.Readbuf, with each
' item's price, weight, price per weight, count, subtotal and note looked up through
' Form1.RoItems. SearchItem_Load must run before setData, because it creates the bound DataTable
' and builds the rRmv2 and rCalc patterns from Form1's lists; setData returns early while the
' table is still Nothing. setData parses the whole buffer again whenever it gets a newer
' timestamp. It joins lines that seem to continue onto the next line, strips known prefixes, and
' can clear the table whenever a configurable cut pattern matches. Grid totals, row hiding, link
' clicks and the history menu then work on the rows setData wrote, found by column position.
Imports System.IO
Imports System.Text.RegularExpressions
Public Class SearchItem
    ''' <summary>
    ''' Anchored at the start, the lazy group 1 takes everything before the last " &lt;digits&gt;
    ''' 個獲得". For "AのB [2] 3 個獲得", group 1 is "AのB [2]" and group 2 is "3". Group 2 may also be
    ''' empty.
    ''' </summary>
    Dim rItem As New Regex("^(.*?) ([0-9]*) 個獲得", RegexOptions.IgnoreCase)
    Dim rRmv1 As New Regex("<.*?> |^\+[0-9] |ダブル |トリプル |クワドロプル ", RegexOptions.Singleline)
    ''' <summary>
    ''' Matches through the first "の" only, so each Replace in CheckUserItem strips one leading
    ''' segment.
    ''' </summary>
    Dim rUname As New Regex("^.*?の", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Built in SearchItem_Load from Form1.BottomList. Each item goes in as raw regex text followed
    ''' by a space.
    ''' </summary>
    Dim rRmv2 As Regex
    Dim rCut As Regex
    Dim rCalc As Regex
    ''' <summary>
    ''' Bound to DG and used only to add and clear rows; setData writes cell values through DG.Rows
    ''' by column index.
    ''' </summary>
    Dim dtt As DataTable
    ''' <summary>
    ''' Starts at DateTime.MinValue, so the first setData with any real timestamp parses the buffer.
    ''' </summary>
    Dim lastUpdate As DateTime
    Dim cal As New DorlelinCalc
    ''' <summary>
    ''' True only when dt is strictly later, so an equal timestamp skips the reparse.
    ''' </summary>
    Public Function isNeedUpdate(dt As DateTime) As Boolean
        Return DateTime.Compare(dt, lastUpdate) > 0
    End Function

    ''' <summary>
    ''' Saves the window position and size under the IC_ option keys, writes the options, then tells
    ''' Form1 the window is closing.
    ''' </summary>
    Private Sub SearchItem_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.MeOpt.SetRow("IC_X", Me.Location.X.ToString, "")
        Form1.MeOpt.SetRow("IC_Y", Me.Location.Y.ToString, "")
        Form1.MeOpt.SetRow("IC_W", Me.Width.ToString, "")
        Form1.MeOpt.SetRow("IC_H", Me.Height.ToString, "")
        Form1.SaveOpt()
        Form1.SearchItem_Close()
    End Sub

    Private Sub SearchItem_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim str As String

        ' Only the eight columns built below are shown. Other handlers reach them by position (1
        ' name, 2 price, 5 count, 6 subtotal, 7 note), so the order of the Add calls matters.
        DG.AutoGenerateColumns = False
        dtt = New DataTable
        DG.DataSource = dtt

        Dim cChat As New DataGridViewTextBoxColumn
        cChat.DataPropertyName = "chat"
        cChat.Name = "chat"
        cChat.HeaderText = "チャット"
        ' The chat column gets what is left of the grid width; for a 900-pixel grid that is 900 -
        ' 40 - 480 = 380.
        cChat.Width = DG.Width - 40 - 120 * 4
        DG.Columns.Add(cChat)

        Dim cName As New DataGridViewLinkColumn
        cName.DataPropertyName = "name"
        cName.Name = "name"
        cName.HeaderText = "アイテム名"
        cName.Width = 120
        cName.ToolTipText = "左クリックでRoweenに接続"
        DG.Columns.Add(cName)

        Dim cCost As New DataGridViewTextBoxColumn
        cCost.DataPropertyName = "cost"
        cCost.Name = "cost"
        cCost.HeaderText = "OC10 価格"
        cCost.Width = 60
        cCost.ToolTipText = "左クリックでUnitrixに接続"
        cCost.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DG.Columns.Add(cCost)

        Dim cWeight As New DataGridViewTextBoxColumn
        cWeight.DataPropertyName = "weight"
        cWeight.Name = "weight"
        cWeight.HeaderText = "重量"
        cWeight.Width = 60
        cWeight.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DG.Columns.Add(cWeight)

        Dim cwc As New DataGridViewTextBoxColumn
        cwc.DataPropertyName = "weight"
        cwc.Name = "weight"
        cwc.HeaderText = "価格/重量"
        cwc.Width = 60
        cwc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DG.Columns.Add(cwc)

        Dim cNum As New DataGridViewTextBoxColumn
        cNum.DataPropertyName = "num"
        cNum.Name = "num"
        cNum.HeaderText = "個数"
        cNum.Width = 60
        cNum.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DG.Columns.Add(cNum)

        Dim cValue As New DataGridViewTextBoxColumn
        cValue.DataPropertyName = "value"
        cValue.Name = "value"
        cValue.HeaderText = "小計"
        cValue.Width = 60
        cValue.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DG.Columns.Add(cValue)

        Dim cNote As New DataGridViewTextBoxColumn
        cNote.DataPropertyName = "text"
        cNote.Name = "text"
        cNote.HeaderText = "備考"
        cNote.Width = 60
        DG.Columns.Add(cNote)

        DG.AdvancedCellBorderStyle.Top = DataGridViewAdvancedCellBorderStyle.None
        DG.AdvancedCellBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None
        DG.AdvancedCellBorderStyle.Left = DataGridViewAdvancedCellBorderStyle.Single
        DG.AdvancedCellBorderStyle.Right = DataGridViewAdvancedCellBorderStyle.None

        ' Restores the bounds saved by SearchItem_FormClosing.
        Me.Location = New Point(Form1.MeOpt.GetInt("IC_X"), Form1.MeOpt.GetInt("IC_Y"))
        Me.Width = Form1.MeOpt.GetInt("IC_W")
        Me.Height = Form1.MeOpt.GetInt("IC_H")

        str = ""
        For Each item As String In Form1.BottomList.Items
            str = str & item.ToString() & " |"
        Next
        rRmv2 = New Regex(str, RegexOptions.Singleline)

        str = ""
        ' Names are escaped so that characters like "." in a name match literally; the trailing
        ' "|" is cut off below. For names A and B the pattern becomes "^(?:A|B) : 計算 (.*)".
        For Each item As String In Form1.LB_Charname.Items
            str = str & Regex.Escape(item.ToString()) & "|"
        Next
        ' With no character names, a fixed pattern still gives rCalc a value, so setData can
        ' always call Match.
        If str <> "" Then
            str = "^(?:" + str.Substring(0, str.Length - 1) + ") : 計算 (.*)"
            rCalc = New Regex(str, RegexOptions.Singleline)
        Else
            rCalc = New Regex("不可能一致 : 計算 (.*)", RegexOptions.Singleline)
        End If
    End Sub

    ''' <summary>
    ''' The DataSource check stops resizes before SearchItem_Load has built the columns. The chat
    ''' column never goes below its MinimumWidth.
    ''' </summary>
    Private Sub DG_resize(sender As Object, e As EventArgs) Handles DG.Resize
        Dim w As Integer

        If DG.DataSource IsNot Nothing Then
            w = DG.Width - 40 - 120 * 4
            DG.Columns(0).Width = Math.Max(DG.Columns(0).MinimumWidth, w)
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
    ''' Adds every numeric subtotal cell into an Integer, so fractional subtotals are rounded as
    ''' they are added; blank cells are skipped.
    ''' </summary>
    Private Sub calcAll()
        Dim sum As Integer
        For Each r As DataGridViewRow In DG.Rows
            If IsNumeric(r.Cells(6).Value) Then
                sum += r.Cells(6).Value
            End If
        Next
        Total.Text = sum.ToString
    End Sub

    ''' <summary>
    ''' Rows whose price cell is empty or Nothing (in VB, Nothing = "" is true) get height 0 while
    ''' the box is checked; all other rows get the template height back.
    ''' </summary>
    Private Sub CB_Close_CheckedChanged(sender As Object, e As EventArgs) Handles CB_Close.CheckedChanged
        For Each r As DataGridViewRow In DG.Rows
            If CB_Close.Checked And r.Cells(2).Value = "" Then
                r.Height = 0
            Else
                r.Height = DG.RowTemplate.Height
            End If
        Next
    End Sub

    ''' <summary>
    ''' Acts only when the item name in column 1 resolves to an id. A name click opens the item page
    ''' built from that id. A price click opens a price search built from the selected server and
    ''' the name with its spaces removed and URL-escaped, but only when the first server entry is
    ''' not selected.
    ''' </summary>
    Private Sub DG_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellContentClick
        Dim url As String

        If e.RowIndex <> -1 Then
            url = DG.Item(1, e.RowIndex).Value.ToString
            url = Form1.RoItems.GetIdbyName(url)
            If url <> "" Then
                If DG.Columns(e.ColumnIndex).Name = "name" Then
                    url = DG.Item(e.ColumnIndex, e.RowIndex).Value.ToString
                    url = Form1.RoItems.GetIdbyName(url)
                    If url <> "" Then
                        Process.Start("http://roween.lies.jp/" & url & ".html")
                    End If
                ElseIf DG.Columns(e.ColumnIndex).Name = "cost" Then
                    If Form1.CB_Server.SelectedIndex <> 0 Then
                        url = DG.Item(e.ColumnIndex - 1, e.RowIndex).Value.ToString
                        url = url.Replace(" ", "")
                        url = Uri.EscapeDataString(url)
                        Process.Start("http://unitrix.net?w=" + Form1.CB_Server.SelectedItem + "&i=" + url)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sums only the selected cells that are in the subtotal column.
    ''' </summary>
    Private Sub DG_CellSelect(sender As Object, e As EventArgs) Handles DG.SelectionChanged
        Dim sum As Integer
        For Each c As DataGridViewCell In DG.SelectedCells
            If IsNumeric(c.Value) Then
                If c.ColumnIndex = 6 Then sum += c.Value
            End If
        Next
        SelectTotal.Text = sum.ToString
    End Sub

    ''' <summary>
    ''' The Boolean list marks each row once, however many of its cells are selected, so each item
    ''' is recorded once and in row order rather than selection order.
    ''' </summary>
    Private Sub MI_Set_Click(sender As Object, e As EventArgs) Handles MI_Set.Click
        Dim msg As String
        Dim lst As List(Of Boolean)
        Dim i As Integer

        msg = ""
        If DG.SelectedCells.Count <> 0 Then
            lst = New List(Of Boolean)
            For i = 0 To DG.RowCount - 1
                lst.Add(False)
            Next
            For Each c As DataGridViewCell In DG.SelectedCells
                lst(c.RowIndex) = True
            Next
            For i = 0 To DG.RowCount - 1
                If lst(i) Then
                    Form1.AddHistory(DG.Rows(i).Cells(1).Value.ToString)
                    msg = msg & DG.Rows(i).Cells(1).Value.ToString & vbCrLf
                End If
            Next

            Dim m As New TMsgBox("記録しました。" & vbCrLf & msg, MsgBoxStyle.OkOnly)
        End If
    End Sub

    Public Sub setData(dt As DateTime)
        Dim sr As New StringReader(Form1.Readbuf.Text)
        Dim backup As String
        Dim str As String
        ' Eleven-slot array; the splits below replace it with arrays of their own length.
        Dim sv() As String = New String(10) {}
        Dim gote As String

        If (dtt IsNot Nothing) AndAlso isNeedUpdate(dt) Then
            ' Rebuilt on each pass so the cut pattern follows the current options on Form1.
            If CB_cut.Checked Then rCut = CreateCutReg()

            lastUpdate = dt
            ' The table is rebuilt from the whole buffer, not appended to.
            dtt.Clear()
            gote = ""
            Do While sr.Peek() > -1
                ' gote holds the line read ahead as a possible continuation. When it is set, the
                ' next pass starts from it instead of reading a new line.
                If gote <> "" Then
                    str = gote
                    ' backup keeps the unjoined, unstripped line for the chat column.
                    backup = str
                    gote = ""
                Else
                    str = sr.ReadLine()
                    backup = str
                    gote = ""
                End If

                ' A line ending in one of these phrases, or containing " : ", counts as complete.
                ' Any other line gets the next line appended to it.
                If (str.EndsWith("。") _
                    Or str.EndsWith("ドロップ") _
                        Or str.EndsWith("！") _
                        Or str.EndsWith("？") _
                        Or str.EndsWith("宝箱が出現した") _
                        Or str.EndsWith("獲得") _
                        Or str.EndsWith("失敗") _
                        Or str.EndsWith("アイテム鑑定成功") _
                        Or str.EndsWith("is Saved.") _
                        Or str.EndsWith("=====") _
                        Or str.EndsWith("各自で取得") _
                        Or str.EndsWith("全体で共有") _
                        Or str.EndsWith("公平に分配") _
                        Or str.EndsWith("移動します") _
                        Or str.EndsWith("現れた") _
                        Or str.Contains(" : ") _
                        Or str.EndsWith("成功した") _
                        ) Then
                Else
                    gote = sr.ReadLine()
                    ' ReadLine returns Nothing at the end of the stream; "" keeps the
                    ' concatenation and StartsWith calls valid.
                    If gote Is Nothing Then gote = ""
                    ' Lines with these prefixes are treated as unrelated messages. They are not
                    ' appended, and because gote is then empty they are not parsed either.
                    If (gote.StartsWith("メモリアルダンジョン") _
                        Or gote.StartsWith("スキル使用失敗") _
                        ) Then
                        gote = ""
                    End If
                End If
                str = str & gote

                str = rRmv1.Replace(str, "")
                ' rRmv1 runs first, so rRmv2 patterns see the text with tags and the leading +n
                ' removed.
                str = rRmv2.Replace(str, "")

                If CB_cut.Checked Then
                    ' A match clears the rows parsed so far, so only rows from the marker line
                    ' onward remain. The marker line itself is still parsed below.
                    If rCut.Match(str).Success Then
                        dtt.Clear()
                    End If
                End If
                Dim m As Match = rItem.Match(str)
                Dim iname As String = ""
                Dim cst As String = ""
                If m.Success Then
                    Dim cnt As String = ""
                    Dim tmp1 As String
                    Dim tmp2 As String
                    Dim wgt As String = ""
                    Dim txt As String = ""

                    dtt.Rows.Add()
                    ' The row just added to dtt is the last grid row; its cells are filled
                    ' directly.
                    DG.Rows(DG.Rows.Count - 1).Cells(0).Value = backup
                    If m.Groups(1).ToString <> "" Then
                        ' For "AのB [2]", the last token starts with "[", so the name is "AのB [2]".
                        ' For "X [衣装] C", the token before the last starts with "[衣装]", so the
                        ' name is "[衣装] C". Otherwise only the last token is kept.
                        sv = m.Groups(1).ToString.Split(" ")
                        If sv.Length >= 2 Then
                            tmp1 = sv(sv.Length - 2)
                        Else
                            tmp1 = ""
                        End If
                        tmp2 = sv.Last

                        If sv.Last.StartsWith("[") Then
                            iname = tmp1 & " " & tmp2
                        Else
                            If tmp1.StartsWith("[衣装]") Then
                                iname = tmp1 & " " & tmp2
                            Else
                                iname = sv.Last
                            End If
                        End If
                        iname = CheckUserItem(iname)

                        cnt = m.Groups(2).ToString()
                        cst = Form1.RoItems.GetSelCostbyName(iname)
                        wgt = Form1.RoItems.GetWeightbyName(iname)
                        txt = Form1.RoItems.GetTextbyName(iname)
                    ElseIf m.Groups(3).ToString <> "" Then
                        tmp2 = m.Groups(3).ToString & " "
                        tmp2 = rRmv1.Replace(tmp2, "")
                        tmp2 = rRmv2.Replace(tmp2, "")
                        tmp2 = tmp2.Trim(" ")

                        sv = tmp2.ToString.Split(" ")

                        If sv.Last.StartsWith("[") Then
                            iname = sv(sv.Length - 2) & " " & sv.Last
                        Else
                            iname = sv.Last
                        End If
                        cst = Form1.RoItems.GetSelCostbyName(iname)
                        cnt = 1
                        wgt = Form1.RoItems.GetWeightbyName(iname)
                        txt = Form1.RoItems.GetTextbyName(iname)
                    End If
                    ' An unpriced item gets a plain text cell, so its name is not shown as a link.
                    If cst = "" Then DG.Rows(DG.Rows.Count - 1).Cells(1) = New DataGridViewTextBoxCell

                    DG.Rows(DG.Rows.Count - 1).Cells(1).Value = iname
                    DG.Rows(DG.Rows.Count - 1).Cells(2).Value = cst
                    DG.Rows(DG.Rows.Count - 1).Cells(3).Value = wgt
                    ' Price per weight is shown with one decimal; a price of 1500 and weight of 20
                    ' give "75.0". A blank or "0" weight leaves the cell empty.
                    If (wgt <> "") And (cst <> "") And (wgt <> "0") Then
                        DG.Rows(DG.Rows.Count - 1).Cells(4).Value = (Single.Parse(cst) / Single.Parse(wgt)).ToString("######.0")
                    End If
                    DG.Rows(DG.Rows.Count - 1).Cells(5).Value = cnt
                    ' An empty count or price leaves the subtotal blank, and calcAll then skips
                    ' that row.
                    If IsNumeric(cst) And IsNumeric(cnt) Then
                        ' A count of "3" and a price of "1500" give 4500.
                        DG.Rows(DG.Rows.Count - 1).Cells(6).Value = CDbl(cnt) * CDbl(cst)
                    End If
                    DG.Rows(DG.Rows.Count - 1).Cells(7).Value = txt
                Else
                    ' Lines from one of the listed characters in the form "name : 計算 expr" become
                    ' rows whose name cell holds the expression and whose price cell holds
                    ' cal.CalcString's result, both as plain text cells.
                    m = rCalc.Match(str)
                    If m.Success Then
                        iname = m.Groups(1).ToString
                        cst = cal.CalcString(iname)
                        dtt.Rows.Add()
                        DG.Rows(DG.Rows.Count - 1).Cells(0).Value = str
                        DG.Rows(DG.Rows.Count - 1).Cells(1) = New DataGridViewTextBoxCell
                        DG.Rows(DG.Rows.Count - 1).Cells(1).Value = iname
                        DG.Rows(DG.Rows.Count - 1).Cells(2) = New DataGridViewTextBoxCell
                        DG.Rows(DG.Rows.Count - 1).Cells(2).Value = cst
                    End If
                End If

            Loop
            sr.Close()
            ' Total is recomputed only when a single cell outside the subtotal column is selected;
            ' the selection total is reset to 0.
            If DG.SelectedCells.Count = 1 Then If DG.SelectedCells(0).ColumnIndex <> 6 Then calcAll()
            SelectTotal.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Options on Form1 choose the cut pattern. The costume radio matches a costume-equip message.
    ''' The four-character radio matches a listed character's chat line that starts with one
    ''' character repeated four times. A nonempty cut text becomes an item-acquired pattern.
    ''' Otherwise a fixed literal is used.
    ''' </summary>
    Private Function CreateCutReg() As Regex
        Dim pattern As String = ""
        Dim c As String

        If Form1.RB_Wear.Checked Then
            pattern = "\[衣装\] .+が装備"
        ElseIf Form1.RB_4char.Checked Then
            For Each c In Form1.LB_Charname.Items
                pattern = pattern + "|^" + Regex.Escape(c) + " : (.)\1\1\1"
            Next
            ' Drops the leading "|" added before the first name.
            If pattern <> "" Then pattern = pattern.Substring(1)
        ElseIf Form1.TB_cutText.Text <> "" Then
            ' Only square brackets are escaped, so other regex characters in the cut text keep
            ' their regex meaning.
            pattern = Form1.TB_cutText.Text.Replace("[", "\[")
            pattern = pattern.Replace("]", "\]")
            pattern = pattern & " [0-9]+ 個獲得"
        Else
            pattern = "dravibex"
        End If

        If Form1.CB_cut_save.Checked Then
            If pattern <> "" Then pattern = pattern + "|"
            ' The escaped LChat text is added as a further alternative.
            pattern = pattern + Regex.Escape(Form1.LChat.Text)
        End If

        Return New Regex(pattern, RegexOptions.IgnoreCase)
    End Function

    ''' <summary>
    ''' Looks up the name first as given, then with " [0]" appended (unless it already ends in "]"),
    ''' then does the same after stripping each leading "…の" segment. For "AのB" it tries "AのB", "AのB
    ''' [0]", "B" and "B [0]", and returns the first one that has an id; if none does, it returns
    ''' the input unchanged.
    ''' </summary>
    Private Function CheckUserItem(inname As String) As String
        Dim tmp As String
        Dim nb As Boolean

        nb = inname.EndsWith("]")
        tmp = inname
        Do Until Not tmp.Contains("の")
            If Form1.RoItems.GetIdbyName(tmp) <> "" Then
                Return tmp
            ElseIf Not nb And (Form1.RoItems.GetIdbyName(tmp + " [0]") <> "") Then
                Return tmp + " [0]"
            End If
            tmp = rUname.Replace(tmp, "")
        Loop
        If Form1.RoItems.GetIdbyName(tmp) <> "" Then
            Return tmp
        ElseIf Not nb And (Form1.RoItems.GetIdbyName(tmp + " [0]") <> "") Then
            Return tmp + " [0]"
        Else
            Return inname
        End If
    End Function
End Class
