Imports CAnalyze

''' <summary>
''' 討伐確認: KillCount as Form1 opens it, fed through Form1.Readbuf.
''' </summary>
Public Class KillCountTests

    ''' <summary>
    ''' The placeholders are quest, monster, count and goal. Format(Kill, "Q1", "ポリン", 1, 3) gives
    ''' '[Q1]クエストの [ポリン]モンスターを倒しました。(1/3)'.
    ''' </summary>
    Private Const Kill As String = "[{0}]クエストの [{1}]モンスターを倒しました。({2}/{3})"

    ''' <summary>
    ''' Registers the given names as characters before opening, because manual kills, resets and MVP
    ''' map lines count only for registered characters.
    ''' </summary>
    Private Shared Function Open(dir As String, ParamArray chars() As String) As KillCount
        Dim f = Ui.StartMain()
        For Each c In chars
            f.LB_Charname.Items.Add(New CharacterInfo(c))
        Next
        f.CB_KCount.Checked = True
        Return Ui.Win(Of KillCount)()
    End Function

    ''' <summary>
    ''' Each ListView row becomes its subitems joined by '\|' in the order done mark, quest,
    ''' monster, goal, count, for example '済\|Q2\|ルナティック\|1\|1'. An empty first field means
    ''' unfinished. Sorting keeps the checks free of display order.
    ''' </summary>
    Private Shared Function Rows(kc As KillCount) As String()
        Return kc.LB_Count.Items.Cast(Of ListViewItem).
            Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(x) x.Text))).
            OrderBy(Function(x) x).ToArray()
    End Function

    ''' <summary>
    ''' Two lines for Q1 update one row whose count follows the line: 1/3 then 2/3 leaves count 2
    ''' and no done mark. The Q2 kill is split over two lines, the bracket line and '(1/1)'. It is
    ''' joined and counts as finished.
    ''' </summary>
    <Fact>
    Public Sub KillLinesMakeRowsThatLaterLinesUpdateUntilFinished()
        Ui.Run(
            Sub(dir)
                Dim kc = Open(dir)
                kc.execUpdate(Ui.Chat(String.Format(Kill, "Q1", "ポリン", 1, 3), String.Format(Kill, "Q1", "ポリン", 2, 3),
                     "[Q2]クエストの [ルナティック]モンスターを倒しました。", "(1/1)"))
                Assert.Equal({"|Q1|ポリン|3|2", "済|Q2|ルナティック|1|1"}, Rows(kc))
                ' 3/3 marks Q1 done. A later 1/3 for that finished row changes nothing, and a
                ' timestamp no later than the last one changes nothing either.
                kc.execUpdate(Ui.Chat(String.Format(Kill, "Q1", "ポリン", 3, 3)))
                Assert.Equal({"済|Q1|ポリン|3|3", "済|Q2|ルナティック|1|1"}, Rows(kc))
                kc.execUpdate(Ui.Chat(String.Format(Kill, "Q1", "ポリン", 1, 3)))
                Assert.Equal({"済|Q1|ポリン|3|3", "済|Q2|ルナティック|1|1"}, Rows(kc))
                kc.execUpdate(Date.MinValue)
                Assert.Equal(2, kc.LB_Count.Items.Count)
            End Sub)
    End Sub

    ''' <summary>
    ''' The closing announcement has no count and comes last, so it is not joined to anything. The
    ''' kill line before it still makes its row.
    ''' </summary>
    <Fact>
    Public Sub AnUnclosedBracketLineAtTheEndIsNotJoinedAndTheLinesBeforeItCount()
        Ui.Run(
            Sub(dir)
                Dim kc = Open(dir)
                kc.execUpdate(Ui.Chat(String.Format(Kill, "Q1", "ポリン", 1, 3), "[お知らせ]まもなくメンテナンスを開始します。"))
                Assert.Equal({"|Q1|ポリン|3|1"}, Rows(kc))
            End Sub)
    End Sub

    ''' <summary>
    ''' 討伐： and a name from Alice, who is registered, adds a finished 手動登録 row with goal and count
    ''' 1. The same from Bob is ignored. 討伐リセット clears every row, but only when a registered
    ''' character says it.
    ''' </summary>
    <Fact>
    Public Sub ManualKillsAndResetComeOnlyFromRegisteredCharacters()
        Ui.Run(
            Sub(dir)
                Dim kc = Open(dir, "Alice")
                kc.execUpdate(Ui.Chat("Alice : 討伐：オシリス", "Bob : 討伐：バフォメット"))
                Assert.Equal({"済|手動登録|オシリス|1|1"}, Rows(kc))
                kc.execUpdate(Ui.Chat("Bob : 討伐リセット"))
                Assert.Single(Rows(kc))
                kc.execUpdate(Ui.Chat("Alice : 討伐リセット"))
                Assert.Empty(Rows(kc))
            End Sub)
    End Sub

    ''' <summary>
    ''' An MVP announcement followed by map lines yields exactly one finished 独自討伐 row, for バフォメット,
    ''' which the default table gives for prt_maze03.
    ''' </summary>
    <Fact>
    Public Sub AnMvpAnnouncementAndAListedMapLineAddTheMvpKill()
        Ui.Run(
            Sub(dir)
                Dim kc = Open(dir, "Alice")
                kc.execUpdate(Ui.Chat("Alice(prt_fild08) : 120, 85", "おめでとうございます、MVPです！！", "Alice(moc_fild12) : 45, 300", "Alice(prt_maze03) : 100, 120"))
                Assert.Equal({"済|独自討伐|バフォメット|1|1"}, Rows(kc))
            End Sub)
    End Sub

    ''' <summary>
    ''' An unfinished row takes each new count even when it is lower, 2 then 1. The count of 1 also
    ''' adds the linked quest ドロップス討伐 with goal 10 and count 0, which the first line at 2/5 did not
    ''' add.
    ''' </summary>
    <Fact>
    Public Sub AReservedQuestsLinkedRowAppearsOnTheFirstKill()
        Ui.Run(
            Sub(dir)
                Dim kc = Open(dir)
                kc.execUpdate(Ui.Chat(String.Format(Kill, "ポリン討伐", "ポリン", 2, 5)))
                Assert.Equal({"|ポリン討伐|ポリン|5|2"}, Rows(kc))
                kc.execUpdate(Ui.Chat(String.Format(Kill, "ポリン討伐", "ポリン", 1, 5)))
                Assert.Equal({"|ドロップス討伐|ドロップス|10|0", "|ポリン討伐|ポリン|5|1"}, Rows(kc))
            End Sub)
    End Sub

    <Fact>
    Public Sub AutologCountsByModeAndTheLogButtonLogsEveryFinishedRow()
        Ui.Run(
            Sub(dir)
                Dim kc = Open(dir, "Alice")
                ' Gives the line count of questcount/<monster>.txt, or 0 when the file is missing.
                Dim counted = Function(m As String) If(File.Exists(dir & "questcount/" & m & ".txt"), File.ReadAllLines(dir & "questcount/" & m & ".txt").Length, 0)
                ' Each pass starts with Alice's 討伐リセット, so the A and B rows become finished anew
                ' each time.
                Dim kills = {"Alice : 討伐リセット", String.Format(Kill, "A", "ポリン", 2, 2), String.Format(Kill, "B", "ドロップス", 1, 1)}
                kc.LB_ctarget.Items.Add("ポリン")
                kc.execUpdate(Ui.Chat(kills))
                ' With autolog off, nothing is written.
                Assert.Equal(0, counted("ポリン") + counted("ドロップス"))
                kc.CB_Autolog.Checked = True
                kc.RB_Listed.Checked = True
                kc.execUpdate(Ui.Chat(kills))
                ' Listed mode logs only monsters in LB_ctarget, so ポリン gets a line and ドロップス none.
                Assert.Equal({1, 0}, {counted("ポリン"), counted("ドロップス")})
                kc.RB_Count1.Checked = True
                kc.execUpdate(Ui.Chat(kills))
                ' In Count1 mode ポリン, which already has a line, stays at 1 while ドロップス gets its
                ' first.
                Assert.Equal({1, 1}, {counted("ポリン"), counted("ドロップス")})
                kc.RB_countAll.Checked = True
                kc.execUpdate(Ui.Chat(kills))
                ' Count-all mode adds a line for both monsters.
                Assert.Equal({2, 2}, {counted("ポリン"), counted("ドロップス")})
                kc.execUpdate(Ui.Chat(kills(1), String.Format(Kill, "C", "ポリン", 1, 2)))
                ' There is no reset this time: A repeats at 2/2 on a finished row and C stays at
                ' 1/2. The totals of 3 each show that this step and BTN_Logging together add one
                ' line per monster. The unfinished C row adds nothing.
                Ui.Press(kc.BTN_Logging)
                Assert.Equal({3, 3}, {counted("ポリン"), counted("ドロップス")})
            End Sub)
    End Sub

    ''' <summary>
    ''' Adding ポリン twice keeps one entry. Search matches part of a name, so ルナ selects index 1, and
    ''' an absent name gives 該当する登録なし. TgtCount asks first: Cancel writes nothing, and OK appends
    ''' one line to questcount/ポリン.txt. Delete removes the still-selected ポリン. The context menu item
    ''' adds the selected row's monster, which lands before ルナティック here.
    ''' </summary>
    <Fact>
    Public Sub CountTargetsAreAddedOnceSearchedCountedDeletedAndTakenFromARow()
        Ui.Run(
            Sub(dir)
                Dim kc = Open(dir)
                For Each t In {"ポリン", "ポリン", "ルナティック"}
                    kc.TB_ctarget.Text = t
                    Ui.Press(kc.BTN_AddTarget)
                Next
                Assert.Equal({"ポリン", "ルナティック"}, kc.LB_ctarget.Items.Cast(Of String))
                kc.TB_ctarget.Text = "ルナ"
                Ui.Press(kc.BTN_tgtSearch)
                Assert.Equal(1, kc.LB_ctarget.SelectedIndex)
                kc.TB_ctarget.Text = "ドロップス"
                Assert.Equal({"該当する登録なし"}, Ui.Dialogs(Sub() Ui.Press(kc.BTN_tgtSearch)))
                kc.LB_ctarget.SelectedIndex = 0
                Ui.Dialogs(Sub() Ui.Press(kc.BTN_TgtCount), Function(d) DialogResult.Cancel)
                Assert.False(File.Exists(dir & "questcount/ポリン.txt"))
                Assert.Equal({"[ポリン]の討伐をカウントしますか？"}, Ui.Dialogs(Sub() Ui.Press(kc.BTN_TgtCount)))
                Assert.Single(File.ReadAllLines(dir & "questcount/ポリン.txt"))
                Ui.Press(kc.BTN_Deltarget)
                Assert.Equal({"ルナティック"}, kc.LB_ctarget.Items.Cast(Of String))
                kc.execUpdate(Ui.Chat(String.Format(Kill, "Q", "ドロップス", 1, 3)))
                kc.LB_Count.Items(0).Selected = True
                Ui.Press(kc.TSMI_TargetAdd)
                Assert.Equal({"ドロップス", "ルナティック"}, kc.LB_ctarget.Items.Cast(Of String))
            End Sub)
    End Sub

    ''' <summary>
    ''' Targets and the count mode are written at M_End. The second session ends without opening
    ''' 討伐確認, and the third still finds ポリン and Count1, so ending without the window must not wipe
    ''' them.
    ''' </summary>
    <Fact>
    Public Sub CountTargetsAndTheModeSurviveASessionThatNeverOpensTheWindow()
        Ui.Run(
            Sub(dir)
                Dim kc = Open(dir)
                kc.TB_ctarget.Text = "ポリン"
                Ui.Press(kc.BTN_AddTarget)
                kc.RB_Count1.Checked = True
                Ui.Press(CAnalyze.My.MyProject.Forms.Form1.M_End)
                Ui.Press(Ui.Restart().M_End)
                Ui.Restart().CB_KCount.Checked = True
                kc = Ui.Win(Of KillCount)()
                Assert.Equal({"ポリン"}, kc.LB_ctarget.Items.Cast(Of String))
                Assert.True(kc.RB_Count1.Checked)
            End Sub)
    End Sub

    ''' <summary>
    ''' A header click sorts by that column. Column 1, the quest, puts A before B. Column 2, the
    ''' monster, puts B's ポリン before A's ルナティック.
    ''' </summary>
    <Fact>
    Public Sub RowsSortByTheClickedColumn()
        Ui.Run(
            Sub(dir)
                Dim kc = Open(dir)
                kc.execUpdate(Ui.Chat(String.Format(Kill, "B", "ポリン", 1, 3), String.Format(Kill, "A", "ルナティック", 1, 2)))
                Ui.Invoke(kc.LB_Count, "OnColumnClick", New ColumnClickEventArgs(1))
                Assert.Equal({"A", "B"}, kc.LB_Count.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
                Ui.Invoke(kc.LB_Count, "OnColumnClick", New ColumnClickEventArgs(2))
                Assert.Equal({"B", "A"}, kc.LB_Count.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
            End Sub)
    End Sub

    ''' <summary>
    ''' Each add opens the MVP情報の追加 dialog. An empty map name, an empty MVP name or a map already
    ''' listed brings a failure message and adds nothing. A valid pair goes into Form1.MVPlist.
    ''' </summary>
    <Fact>
    Public Sub TheMvpTableAddsThroughItsDialogIsSearchedDeletesSavesAndCountsByHand()
        Ui.Run(
            Sub(dir)
                Dim kc = Open(dir)
                Dim f = CAnalyze.My.MyProject.Forms.Form1
                Dim add = Function(map As String, mvp As String) Ui.Dialogs(
                    Sub() Ui.Press(kc.BTN_MVPItemAdd),
                    Function(d)
                        CType(d, AddMVPinfo).TB_Mapname.Text = map
                        CType(d, AddMVPinfo).TB_MVPname.Text = mvp
                        Return Ui.Click(CType(d, AddMVPinfo).BTN_OK)
                    End Function)
                Assert.Equal({"MVP情報の追加", "マップ名が空欄のため、追加失敗しました。"}, add("", "ドッペルゲンガー"))
                Assert.Equal({"MVP情報の追加", "MVP名が空欄のため、追加失敗しました。"}, add("gef_dun02", ""))
                Assert.Equal({"MVP情報の追加", "すでに登録されているマップです。追加失敗しました。"}, add("prt_maze03", "ドッペルゲンガー"))
                Assert.Equal({"MVP情報の追加"}, add("gef_dun02", "ドッペルゲンガー"))
                Assert.Equal("ドッペルゲンガー", f.MVPlist.GetString("gef_dun02"))
                kc.TABC_killcount.SelectedTab = kc.TabPage3
                kc.TDGV_MapvsMvp.ClearSelection()
                kc.TB_ctarget2.Text = "ゲンガー"
                ' Search selects a row whose MVP holds the text: ゲンガー selects the new row 2 and
                ' バフォ selects row 0 with no message. ない matches nothing and shows 該当なし.
                Ui.Press(kc.BTN_tgtSearch2)
                Assert.True(kc.TDGV_MapvsMvp.Rows(2).Selected)
                kc.TB_ctarget2.Text = "バフォ"
                Assert.Empty(Ui.Dialogs(Sub() Ui.Press(kc.BTN_tgtSearch2)))
                Assert.True(kc.TDGV_MapvsMvp.Rows(0).Selected)
                kc.TB_ctarget2.Text = "ない"
                Assert.Equal({"該当なし"}, Ui.Dialogs(Sub() Ui.Press(kc.BTN_tgtSearch2)))
                kc.TDGV_MapvsMvp.ClearSelection()
                kc.TDGV_MapvsMvp.Rows(1).Selected = True
                ' Deleting row 1 and then saving drops moc_pryd06 from mvplist.dat, which holds
                ' 'map = MVP' lines.
                Ui.Press(kc.BTN_MVPDelete)
                Ui.Press(kc.BTN_MVPItemUpdate)
                Dim saved = Ui.ReadSjis(dir & "mvplist.dat")
                Assert.Contains("gef_dun02 = ドッペルゲンガー", saved)
                Assert.DoesNotContain("moc_pryd06", saved)
                Directory.CreateDirectory(dir & "Chat")
                f.MeOpt.SetRow("T_PATH", dir & "Chat/Chat.txt")
                kc.TDGV_MapvsMvp.ClearSelection()
                kc.TDGV_MapvsMvp.Rows(0).Selected = True
                Ui.WriteSjis(dir & "Chat/Chat.txt", "Alice : やあ" & vbCrLf)
                ' Manual count writes into the chat log named by T_PATH and leaves no 'Chat.txt_'
                ' file. Fed back through execUpdate, that log gives the same 独自討伐 row that an MVP
                ' announcement gives.
                Ui.Press(kc.BTN_ManCount)
                Assert.False(File.Exists(dir & "Chat/Chat.txt_"))
                kc.execUpdate(Ui.Chat(Ui.ReadSjis(dir & "Chat/Chat.txt")))
                Assert.Equal({"済|独自討伐|バフォメット|1|1"}, Rows(kc))
            End Sub)
    End Sub
End Class
