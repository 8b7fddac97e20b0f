' Tracks quest kill progress by rescanning the whole chat text in Form1.Readbuf whenever a newer
' timestamp arrives, and shows one row per quest and monster in LB_Count. execUpdate turns raw
' lines into kill lines of the shape rItem matches. It maps a map-coordinate line after an MVP
' announcement through the MVPlist table, turns user-typed 討伐 lines into manual kills or resets,
' and joins wrapped lines. The latest line per quest and monster is kept in QList and then merged
' into the rows. A row that reaches its target is marked 済 and may be passed to
' Form1.saveQuestcount, depending on the autolog options. The other handlers maintain the target
' list LB_ctarget, the map-to-MVP grid and its file, and column sorting.
Imports System.IO
Imports System.Text.RegularExpressions

Public Class KillCount
    ''' <summary>
    ''' Qname is the first bracketed text, taken lazily, and Mname is the last bracketed pair before
    ''' the kill text. For "[Q1]クエストの [M1]モンスターを倒しました。(3/10)" this gives Qname Q1, Mname M1, curNum
    ''' 3 and tgtNum 10.
    ''' </summary>
    Dim rItem As New Regex("\[(?<Qname>.+?)\].+\[(?<Mname>.+)\]モンスターを倒しました。\((?<curNum>\d+)/(?<tgtNum>\d+)\)", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' A half- or full-width colon right after 討伐 marks a manual kill of the named monster. This is
    ''' tried before rUserReset, which would also match such lines.
    ''' </summary>
    Dim rUserQuest As New Regex("^(?<usrname>.+) : 討伐(:|：)(?<mvpname>.+)", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' mode is everything after 討伐; only リセット and 全リセット have an effect.
    ''' </summary>
    Dim rUserReset As New Regex("^(?<usrname>.+) : 討伐(?<mode>.+)", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Captures the parenthesised map name in a line followed by two coordinates, such as
    ''' "Field(map01) : 123, 149".
    ''' </summary>
    Dim rMap As New Regex("^(.+)\((?<mapname>.*)\) : ([0-9]+), ([0-9]+)", RegexOptions.IgnoreCase)
    ''' <summary>
    ''' Maps quest name to a Hashtable of monster name to the latest kill line for that pair; it is
    ''' rebuilt on every execUpdate.
    ''' </summary>
    Dim QList As Hashtable
    ''' <summary>
    ''' Starts at DateTime.MinValue, so the first update with any later time is processed.
    ''' </summary>
    Private lastUpdate As DateTime
    Dim MVPlist As cOpt
    ''' <summary>
    ''' Last index recorded by LB_ctarget_SelectedIndexChanged, and -1 when nothing is recorded.
    ''' </summary>
    Dim ctargetselected As Integer
    ''' <summary>
    ''' Keys are "quest+monster"; each value is a kill line that is added once that pair's count
    ''' reaches 1.
    ''' </summary>
    Dim ReservedQuest As Hashtable
    Dim dtt As List(Of String)
    ''' <summary>
    ''' Clears the rows and QList only; lastUpdate is kept, so the list refills at the next update
    ''' with a newer timestamp.
    ''' </summary>
    Private Sub BTN_Reset_Click(sender As Object, e As EventArgs) Handles BTN_Reset.Click
        Dim msg As New TMsgBox("カウントをすべて初期化してよいですか？", MsgBoxStyle.OkCancel)
        If msg.DialogResult = DialogResult.Cancel Then Exit Sub
        QList = New Hashtable()
        LB_Count.Items.Clear()
    End Sub
    ''' <summary>
    ''' Restores the window geometry and autolog options from Form1.MeOpt, builds the list columns,
    ''' binds the MVP grid and loads the reserved quest table.
    ''' </summary>
    Private Sub KillCount_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Location = New Point(Form1.MeOpt.GetInt("KCW_X"), Form1.MeOpt.GetInt("KCW_Y"))
        Me.Width = Form1.MeOpt.GetInt("KCW_W")
        Me.Height = Form1.MeOpt.GetInt("KCW_H")
        dtt = New List(Of String)

        CB_Autolog.Checked = Form1.MeOpt.GetBoolean("KCW_AUTOLOG")
        RB_Count1.Checked = False
        RB_countAll.Checked = False
        RB_Listed.Checked = False
        ' 1 selects logging all completions and 2 selects targets of 1 only; 0 and any other value
        ' select listed targets.
        Select Case Form1.MeOpt.GetInt("KCW_AUTOLOG_ALL")
            Case 0

                RB_Listed.Checked = True
            Case 1
                RB_countAll.Checked = True

            Case 2
                RB_Count1.Checked = True
            Case Else
                RB_Listed.Checked = True
        End Select

        LB_Count.Columns.Add("", 20, HorizontalAlignment.Left)
        ' The fixed columns take 220 pixels, so this column gets the rest less a 25-pixel margin;
        ' WinResize keeps the same formula.
        LB_Count.Columns.Add("クエスト名", LB_Count.Width - 245, HorizontalAlignment.Left)
        LB_Count.Columns.Add("討伐対象", 120, HorizontalAlignment.Left)
        LB_Count.Columns.Add("目標", 40, HorizontalAlignment.Left)
        LB_Count.Columns.Add("現在", 40, HorizontalAlignment.Left)

        QList = New Hashtable()
        Form1.LoadCtarget()
        LB_Count.Sort()

        MVPlist = Form1.MVPlist
        Me.TDGV_MapvsMvp.DataSource = MVPlist
        Me.TDGV_MapvsMvp.Columns("Key").Width = 120
        Me.TDGV_MapvsMvp.Columns("Key").HeaderText = "マップ名"

        Me.TDGV_MapvsMvp.Columns("Value").Width = Me.TABC_killcount.Width - 270
        Me.TDGV_MapvsMvp.Columns("Value").HeaderText = "MVP名"

        Me.TDGV_MapvsMvp.Columns("text").Visible = False


        ctargetselected = -1
        ' Must be created before LoadReservedTable, which loads into it.
        ReservedQuest = New Hashtable()
        Me.LoadReservedTable()

        AddHandler Me.Resize, AddressOf WinResize

    End Sub

    Private Sub KillCount_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.KillCount_Close()
    End Sub


    ''' <summary>
    ''' True only when dt is strictly later than the last processed time, so an equal timestamp is
    ''' skipped.
    ''' </summary>
    Public Function isNeedUpdate(dt As DateTime) As Boolean
        Return DateTime.Compare(dt, lastUpdate) > 0
    End Function

    ''' <summary>
    ''' Rebuilds QList from the full chat text, then adds missing rows to LB_Count and updates
    ''' existing ones. cLogged is local, so a monster name is passed to saveQuestcount at most once
    ''' per call, even if several quests complete it.
    ''' </summary>
    Public Sub execUpdate(dt As DateTime)
        If Not isNeedUpdate(dt) Then Exit Sub
        Dim lastMVP As Boolean = False
        lastUpdate = dt
        Dim line As String = ""
        Dim cline As String = ""
        Dim orgline As String = ""
        Dim cLogged As New List(Of String)

        Dim key As String
        Dim tmpHash As Hashtable
        Dim curNum As String
        Dim tgtNum As String
        Dim s As StringReader
        Dim sKey As String
        Dim mVal As String
        cLogged.Clear()
        ' QList is rebuilt from scratch while LB_Count rows persist between calls; only reset
        ' lines or the reset button remove rows.
        QList.Clear()
        s = New StringReader(Form1.Readbuf.Text)
        ' A line still held in cline when the text ends is handled too.
        Do While s.Peek() > -1 OrElse cline <> ""
            If cline <> "" Then
                line = cline
                orgline = line
                cline = ""
            Else
                line = s.ReadLine()
                orgline = line
                cline = ""
            End If
            ' Once an MVP line has been seen, lastMVP stays true until a reset line, so every
            ' later map-coordinate line is tried against the MVP table.
            If lastMVP Then
                Dim m As Match = rMap.Match(orgline)
                If m.Success Then
                    orgline = getMVPtextFromMapname(m.Groups("mapname").Value, orgline)
                    line = orgline
                End If
            End If
            If line.StartsWith("おめでとうございます、MVPです！！") Then
                lastMVP = True
            ElseIf Not orgline.StartsWith("[") Then
                Dim m As Match = rUserQuest.Match(orgline)
                If m.Success Then
                    If Form1.isPermitedChar(orgline) Then
                        ' A manual entry becomes a one-kill quest, such as "[手動登録]クエストの
                        ' [M1]モンスターを倒しました。(1/1)", which completes as soon as it is merged.
                        line = "[手動登録]クエストの [" + m.Groups("mvpname").Value + "]モンスターを倒しました。(1/1)"
                        orgline = line
                    End If
                Else
                    m = rUserReset.Match(orgline)
                    If m.Success Then
                        If Form1.isPermitedChar(orgline) Then
                            ' Both reset modes clear the collected lines and the rows, and
                            ' Continue Do skips the rest of the line.
                            If m.Groups("mode").Value = "リセット" Then
                                QList.Clear()
                                lastMVP = False
                                LB_Count.Items.Clear()
                                orgline = line
                                Continue Do
                            ElseIf m.Groups("mode").Value = "全リセット" Then
                                QList.Clear()
                                lastMVP = False
                                LB_Count.Items.Clear()
                                orgline = line
                                Continue Do
                            Else
                                Continue Do
                            End If
                        Else
                            Continue Do
                        End If

                    End If
                End If
            End If
            ' A "[" line that does not end with ")" is treated as wrapped and joined with the next
            ' line. If that next line does not end with ")" either, nothing is joined and it is
            ' processed on its own in the next pass; at the end of the text nothing is joined.
            If orgline.StartsWith("[") And Not orgline.EndsWith(")") Then
                cline = s.ReadLine()
                If cline Is Nothing OrElse Not cline.EndsWith(")") Then
                    Continue Do
                End If
                line = orgline + cline
            ElseIf Not orgline.StartsWith("[") Then
                Continue Do
            End If
            Dim ma As Match = rItem.Match(line)

            If ma.Success Then
                key = ma.Groups("Qname").Value
                sKey = ma.Groups("Mname").Value
                ' A later line for the same quest and monster overwrites the earlier one, so the
                ' last reported count wins.
                If QList.ContainsKey(key) Then
                    QList(key)(sKey) = line
                Else
                    QList(key) = New Hashtable()
                    QList(key)(sKey) = line
                End If
                ' Checked on the first kill of a pair. The reserved line is added only when its
                ' own quest and monster have no entry yet, so real progress already read is never
                ' replaced.
                If ma.Groups("curNum").Value = 1 And ReservedQuest.Contains(key + "+" + sKey) Then
                    Dim buf As Object = ReservedQuest(key + "+" + sKey)
                    ma = rItem.Match(buf)
                    key = ma.Groups("Qname").Value
                    sKey = ma.Groups("Mname").Value
                    If Not QList.ContainsKey(key) Then
                        QList(key) = New Hashtable()
                        QList(key)(sKey) = buf
                    Else
                        If Not QList(key).ContainsKey(sKey) Then
                            QList(key)(sKey) = buf
                        End If
                    End If
                End If
            End If

        Loop
        s.Close()


        Dim idx As Integer
        ' Rows are matched to QList entries by quest and monster text, using a linear search over
        ' the list.
        For Each tmpHash In QList.Values
            For Each mVal In tmpHash.Values()
                idx = -1
                Dim m As Match = rItem.Match(mVal)
                curNum = m.Groups("curNum").Value
                tgtNum = m.Groups("tgtNum").Value
                key = m.Groups("Qname").Value
                sKey = m.Groups("Mname").Value

                For i As Integer = 0 To LB_Count.Items.Count - 1

                    If (LB_Count.Items(i).SubItems(1).Text = key) And (LB_Count.Items(i).SubItems(2).Text = sKey) Then
                        idx = i
                        Exit For
                    End If
                Next
                If idx = -1 Then
                    Dim itm As New ListViewItem
                    itm.SubItems.Add(m.Groups("Qname").Value)
                    itm.SubItems.Add(m.Groups("Mname").Value)
                    itm.SubItems.Add(m.Groups("tgtNum").Value)
                    itm.SubItems.Add(m.Groups("curNum").Value)
                    ' Counts are compared as text, so "10/10" completes, and a new row that is
                    ' already complete is shown as 済 at once.
                    If curNum <> tgtNum Then
                        itm.BackColor = Color.LightPink
                        itm.Text = ""
                    Else
                        itm.BackColor = Color.White
                        itm.Text = "済"
                        If CB_Autolog.Checked = True Then
                            If Not cLogged.Contains(sKey) Then
                                cLogged.Add(sKey)
                                ' Logs when "all" is chosen, when "listed" is chosen and the
                                ' monster is in LB_ctarget, or when "count 1" is chosen and the
                                ' target is 1.
                                If RB_countAll.Checked Or
                                    (RB_Listed.Checked And LB_ctarget.Items.Contains(sKey)) Or
                                    (RB_Count1.Checked And tgtNum = 1) Then
                                    Form1.saveQuestcount(sKey, 1)
                                End If
                            End If
                        End If
                    End If
                    LB_Count.Items.Add(itm)
                Else
                    ' A row already marked 済 is frozen; its count and colour are never updated
                    ' again, which keeps a full rescan from logging it twice.
                    If LB_Count.Items(idx).SubItems(0).Text <> "済" Then
                        LB_Count.Items(idx).SubItems(4).Text = curNum
                        If curNum <> tgtNum Then
                            LB_Count.Items(idx).BackColor = Color.LightPink
                        Else
                            LB_Count.Items(idx).BackColor = Color.White
                            LB_Count.Items(idx).SubItems(0).Text = "済"

                            If CB_Autolog.Checked = True Then
                                If Not cLogged.Contains(sKey) Then
                                    cLogged.Add(sKey)
                                    If RB_countAll.Checked Or
                                    (RB_Listed.Checked And LB_ctarget.Items.Contains(sKey)) Or
                                    (RB_Count1.Checked And tgtNum = 1) Then
                                        Form1.saveQuestcount(sKey, 1)
                                    End If
                                End If
                            End If

                        End If
                    End If
                End If
            Next
        Next

        ' Uses the comparer set by the last column click, if there is one.
        LB_Count.Sort()
        s.Dispose()
    End Sub

    ''' <summary>
    ''' Looks up the MVP name for a map and returns a one-kill "[独自討伐]" line, or the original line
    ''' when the lookup gives an empty name.
    ''' </summary>
    Private Function getMVPtextFromMapname(mapname As String, org As String) As String
        Dim ret As String
        ' For a map name containing "@", only the part from the "@" on is looked up, so "abc@def"
        ' is looked up as "@def".
        If mapname.Contains("@") Then
            ret = mapname.Substring(mapname.IndexOf("@"))
        Else
            ret = mapname
        End If
        ret = MVPlist.GetString(ret)
        If ret <> "" Then
            ret = "[独自討伐]クエストの [" + ret + "]モンスターを倒しました。(1/1)"
        Else
            ret = org
        End If
        Return ret
    End Function

    Private Sub WinResize(sender As Object, e As EventArgs)
        LB_Count.Columns(1).Width = LB_Count.Width - 245
    End Sub

    ''' <summary>
    ''' Assigning a new comparer makes the ListView re-sort by the clicked column.
    ''' </summary>
    Private Sub LB_Count_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles LB_Count.ColumnClick
        Me.LB_Count.ListViewItemSorter = New ListViewItemComparer(e.Column)
    End Sub
    ''' <summary>
    ''' Builds chat text with an MVP line, a map line holding the selected grid row's map in
    ''' parentheses, and a 討伐 line. If this text reaches execUpdate, the map line becomes an
    ''' "[独自討伐]" kill through getMVPtextFromMapname.
    ''' </summary>
    Private Sub ManualMVPcount()
        If Me.TDGV_MapvsMvp.SelectedRows.Count = 1 Then
            Dim m As Object = Me.TDGV_MapvsMvp.SelectedRows(0).Cells(0).Value
            Dim n As Object = Me.TDGV_MapvsMvp.SelectedRows(0).Cells(1).Value
            Dim buf As String = "ダミー" + vbCrLf + "おめでとうございます、MVPです！！"
            buf += "特別" + vbCrLf
            buf = buf + "ダミーマップ名(" + m + ") : 123, 149 " + vbCrLf
            buf = buf + "討伐：" + n + vbCrLf
            Form1.CreateChatfile(buf)
        End If
    End Sub


    ''' <summary>
    ''' Passes the monster name of every completed row, whatever the autolog options, so repeated
    ''' clicks pass the same names again.
    ''' </summary>
    Private Sub Logging_Click(sender As Object, e As EventArgs) Handles BTN_Logging.Click
        For Each li As ListViewItem In LB_Count.Items
            If li.SubItems(0).Text = "済" Then
                Dim sqname = li.SubItems(2).Text
                Form1.saveQuestcount(sqname, 1)
            End If
        Next
    End Sub

    Private Sub BTN_AddTarget_Click(sender As Object, e As EventArgs) Handles BTN_AddTarget.Click
        If TB_ctarget.Text <> "" Then
            If Not LB_ctarget.Items.Contains(TB_ctarget.Text) Then
                LB_ctarget.Items.Add(TB_ctarget.Text)
            End If
            ' Sorted is set after the add so that the new entry takes its alphabetical place.
            LB_ctarget.Sorted = True
            LB_ctarget.Refresh()
        End If
    End Sub

    Private Sub BTN_Deltarget_Click(sender As Object, e As EventArgs) Handles BTN_Deltarget.Click
        If LB_ctarget.SelectedItems.Count = 1 Then
            Dim buf As String = LB_ctarget.SelectedItem.ToString()
            LB_ctarget.Items.Remove(buf)
        End If
    End Sub
    ''' <summary>
    ''' Adds the monster of the selected count row to the target list, skipping empty names and
    ''' duplicates.
    ''' </summary>
    Private Sub TSMI_TargetAdd_Click(sender As Object, e As EventArgs) Handles TSMI_TargetAdd.Click
        If LB_Count.SelectedItems.Count = 1 Then
            Dim buf As String = LB_Count.SelectedItems(0).SubItems(2).Text
            If buf <> "" Then
                If Not LB_ctarget.Items.Contains(buf) Then
                    LB_ctarget.Items.Add(buf)
                End If
                LB_ctarget.Sorted = True
                LB_ctarget.Refresh()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Seeds reservedquest.dat in the current directory from the embedded resource when the file is
    ''' absent, then loads it into ReservedQuest.
    ''' </summary>
    Private Sub LoadReservedTable()
        Dim path As String = Directory.GetCurrentDirectory() + "\"
        Dim fpath As String = path + "reservedquest.dat"
        If Not File.Exists(fpath) Then
            ' Write the original file image.
            Dim img As String = My.Resources.reservedquest
            ' The resource text is written in Shift JIS and replaces nothing, because this runs
            ' only when the file does not exist.
            Dim sw As New StreamWriter(path + "reservedquest.dat", False, System.Text.Encoding.GetEncoding("shift_jis"))
            sw.Write(img)
            sw.Close()
        End If
        hashtable_extend.Load(ReservedQuest, path + "reservedquest.dat")
    End Sub
    ''' <summary>
    ''' Finds the next target after the current selection whose text matches TB_ctarget as a
    ''' pattern. It does not wrap around, and when nothing matches the selection is cleared.
    ''' </summary>
    Private Sub BTN_tgtSearch_Click(sender As Object, e As EventArgs) Handles BTN_tgtSearch.Click
        Dim flg As Integer = -1
        Dim idx As Integer = 0
        ' The text is inserted into the pattern unescaped, so regex syntax works. An invalid
        ' pattern, such as "(", matches nothing.
        Dim reg As Regex
        Try
            reg = New Regex("(.*?)" + TB_ctarget.Text + "(.*)", RegexOptions.IgnoreCase)
        Catch ex As ArgumentException
            Dim tm As New TMsgBox("該当する登録なし", MsgBoxStyle.OkOnly)
            Exit Sub
        End Try


        If LB_ctarget.Items.Count = 0 Then Exit Sub

        If LB_ctarget.SelectedItems.Count = 0 Then
            idx = 0
        Else
            ' The search starts just after the selected entry, so repeated clicks step through the
            ' matches.
            idx = LB_ctarget.SelectedIndex + 1
        End If
        While LB_ctarget.Items.Count > idx
            If reg.Match(LB_ctarget.Items(idx).ToString).Success Then
                LB_ctarget.SelectedIndex = idx
                flg = idx
                Exit While
            End If
            idx += 1
        End While
        If flg = -1 Then
            Dim tm As New TMsgBox("該当する登録なし", MsgBoxStyle.OkOnly)
        End If
        ' A successful search sets the same index twice; a failed one sets -1 and clears the
        ' selection.
        LB_ctarget.SelectedIndex = flg
    End Sub

    Private Sub BTN_TgtCount_Click(sender As Object, e As EventArgs) Handles BTN_TgtCount.Click
        If LB_ctarget.SelectedItems.Count <> 1 Then Exit Sub
        Dim m As String = LB_ctarget.SelectedItems(0).ToString
        Dim tm As New TMsgBox("[" + m + "]の討伐をカウントしますか？", MsgBoxStyle.OkCancel)
        Select Case tm.DialogResult
            Case DialogResult.OK
                Form1.saveQuestcount(m, 1)
        End Select


    End Sub

    ''' <summary>
    ''' Seeing the recorded index again clears the selection and disables the buttons. Setting -1
    ''' re-enters this handler, which enables the buttons and records -1; the outer call then
    ''' disables them again.
    ''' </summary>
    Private Sub LB_ctarget_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LB_ctarget.SelectedIndexChanged
        If ctargetselected = LB_ctarget.SelectedIndex Then
            LB_ctarget.SelectedIndex = -1
            BTN_Deltarget.Enabled = False
            BTN_TgtCount.Enabled = False
        Else
            BTN_Deltarget.Enabled = True
            BTN_TgtCount.Enabled = True
        End If
        ctargetselected = LB_ctarget.SelectedIndex
    End Sub
    ''' <summary>
    ''' Compares two rows by the text of one column with a culture-sensitive string comparison, so
    ''' numbers sort as text: "10" comes before "9".
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Private _column As Integer
        Public Sub New(ByVal col As Integer)
            _column = col
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Dim itemx As ListViewItem = CType(x, ListViewItem)
            Dim itemy As ListViewItem = CType(y, ListViewItem)
            Return [String].Compare(itemx.SubItems(_column).Text, itemy.SubItems(_column).Text)
        End Function

    End Class

    ''' <summary>
    ''' Adds a map and MVP pair only when both fields are filled and the map is not yet a key,
    ''' checking in that order.
    ''' </summary>
    Private Sub BTN_MVPItemAdd_Click(sender As Object, e As EventArgs) Handles BTN_MVPItemAdd.Click
        Dim amvp As New AddMVPinfo
        amvp.ShowDialog()
        If amvp.DialogResult = DialogResult.OK Then
            If amvp.TB_Mapname.Text = "" Then
                MsgBox("マップ名が空欄のため、追加失敗しました。")
            ElseIf amvp.TB_MVPname.Text = "" Then
                MsgBox("MVP名が空欄のため、追加失敗しました。")
            ElseIf MVPlist.isExistKey(amvp.TB_Mapname.Text) Then
                MsgBox("すでに登録されているマップです。追加失敗しました。")
            Else
                MVPlist.SetRow(amvp.TB_Mapname.Text, amvp.TB_MVPname.Text, "")
            End If
        End If
    End Sub

    Private Sub BTN_MVPDelete_Click(sender As Object, e As EventArgs) Handles BTN_MVPDelete.Click
        If Me.TDGV_MapvsMvp.SelectedRows.Count = 1 Then
            Dim m As Object = Me.TDGV_MapvsMvp.SelectedRows(0).Cells(0).Value
            MVPlist.DelRow(m)
        End If

    End Sub

    ''' <summary>
    ''' Saves the current map-to-MVP table to mvplist.dat in the current directory.
    ''' </summary>
    Private Sub BTN_MVPItemUpdate_Click(sender As Object, e As EventArgs) Handles BTN_MVPItemUpdate.Click
        Dim path As String = Directory.GetCurrentDirectory() + "\"

        MVPlist.SaveNewOpt(path + "mvplist.dat")
    End Sub

    Private Sub BTN_ManCount_Click(sender As Object, e As EventArgs) Handles BTN_ManCount.Click
        ManualMVPcount()
    End Sub

    ''' <summary>
    ''' Finds the next grid row, below the first displayed one, whose MVP name matches TB_ctarget2
    ''' as a pattern.
    ''' </summary>
    Private Sub BTN_tgtSearch2_Click(sender As Object, e As EventArgs) Handles BTN_tgtSearch2.Click
        Dim flg As Integer = -1
        Dim searchROT As Boolean = False
        Dim reg As Regex
        Try
            reg = New Regex("(.*?)" + TB_ctarget2.Text + "(.*)", RegexOptions.IgnoreCase)
        Catch ex As ArgumentException
            ' An invalid pattern, such as "(", matches nothing.
            MsgBox("該当なし")
            Exit Sub
        End Try
        Dim tgtRow As Integer = Me.TDGV_MapvsMvp.FirstDisplayedScrollingRowIndex + 1
        Dim r As String
        For i As Integer = tgtRow To Me.TDGV_MapvsMvp.RowCount - 1
            r = Me.TDGV_MapvsMvp.Rows(i).Cells(1).Value
            ' A row with no MVP value restarts the scan from row 0 once (i becomes -1 and then 0
            ' at Next); a second such row ends the search as not found.
            If r Is Nothing Then
                If searchROT = True Then
                    MsgBox("該当なし")
                    Exit Sub
                Else
                    searchROT = True
                    i = -1
                End If
            Else
                If reg.Match(r).Success Then
                    Me.TDGV_MapvsMvp.Rows(i).Selected = True
                    Me.TDGV_MapvsMvp.FirstDisplayedScrollingRowIndex = i
                    Exit Sub
                End If
            End If
        Next
    End Sub

End Class
