Imports CAnalyze

''' <summary>
''' クエスト待機状態: Questlimit as Form1 opens it, fed through Form1.Readbuf.
''' </summary>
Public Class QuestlimitTests

    ''' <summary>
    ''' Drives the quest waiting window that the main form opens when its quest box is checked. Open
    ''' writes a six-quest master list and, optionally, Alice's saved file before the form starts,
    ''' then registers Alice. Tests pass chat lines to execUpdate and check either
    ''' charaquest/&lt;name&gt;.dat or the grid's table through States. Day uses CStr, the same date
    ''' form the saved rows are expected to hold. In the master list the second field is the type
    ''' ("1" for weekly, as the last master-list test shows) and the fourth is the display name used
    ''' in saved rows.
    ''' </summary>
    Private Shared Function Open(dir As String, Optional charaquest As String = Nothing) As Questlimit
        Ui.WriteSjis(dir & "questlist.dat", String.Join(vbCrLf,
            "MD0,0,1,MD0表示,,1,", "MD1,0,1,MD1表示,,1,", "MD2,0,3,MD2表示,,1,",
            "MD3,1,1,MD3表示,,1,", "Q4,1,3,Q4表示,,1,", "Q5,1,3,Q5表示,,1,") & vbCrLf)
        If charaquest IsNot Nothing Then
            Directory.CreateDirectory(dir & "charaquest")
            ' Written before the main form starts, so the window can show this saved state when it
            ' opens.
            Ui.WriteSjis(dir & "charaquest/Alice.dat", charaquest)
        End If
        Dim f = Ui.StartMain()
        f.LB_Charname.Items.Add(New CharacterInfo("Alice"))
        f.CB_Quest.Checked = True
        Return Ui.Win(Of Questlimit)()
    End Function

    Private Shared Function Day(n As Integer) As String
        Return CStr(Date.Today.AddDays(n))
    End Function

    ''' <summary>
    ''' name:state:mark of each quest of the character's list (the table the grid shows), by name.
    ''' </summary>
    Private Shared Function States(q As Questlimit) As String()
        ' "state" holds the weekly count, such as 2/3, and "sortkey" holds the waiting mark 待 or
        ' nothing. Sorting by name makes comparisons independent of row order.
        Return CType(q.TDGV_QList.DataSource, DataTable).Rows.Cast(Of DataRow).
            Select(Function(r) String.Join(":", r("name"), r("state"), r("sortkey"))).
            OrderBy(Function(x) x).ToArray()
    End Function

    <Fact>
    Public Sub EntriesAndDeletionsAfterTheLastCutLineSetTodayForTheCharacter()
        Ui.Run(
            Sub(dir)
                Dim q = Open(dir)
                ' Only lines after the last "に保存しました" line count, which is why Alice's first MD0
                ' entry is missing. Bob's MD0 belongs to Bob. Each of the four announcement forms
                ' and the deletion record today, and the weekly Q4 starts at 1/3.
                q.execUpdate(Ui.Chat("メモリアルダンジョン[MD0] に入場しました : 仲間(Alice)",
                     "C:\Game\Chat\Chat.txt に保存しました。",
                     "メモリアルダンジョン[MD1] に入場しました : 仲間(Alice)",
                     "仲間パーティーのAliceパーティー員がMD2に入場します",
                     "仲間パーティーのAliceがMD3に入場した",
                     "Q4 クエストが削除されました。",
                     "メモリアルダンジョン[MD0] に入場しました : 仲間(Bob)"))
                ' The read switches the window to the character whose entry it saw.
                Assert.Equal("Alice", q.CB_QCharaList.SelectedItem)
                Dim saved = Ui.ReadSjis(dir & "charaquest/Alice.dat").Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                Assert.Equal({"MD1表示," & Day(0) & ",,,", "MD2表示," & Day(0) & ",,,", "MD3表示," & Day(0) & ",,,", "Q4表示," & Day(0) & ",1/3,,"}, saved.OrderBy(Function(x) x))
                ' A later read, once the list has been shown (the grid may hold a blank row by then).
                Ui.Pump(200)
                ' A second deletion on the same day raises the weekly count from 1/3 to 2/3.
                q.execUpdate(Ui.Chat("Q4 クエストが削除されました。"))
                Assert.Contains("Q4表示," & Day(0) & ",2/3,,", Ui.ReadSjis(dir & "charaquest/Alice.dat"))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheWaitingStateFollowsTheDayIntervalOrTheWeeklyReset()
        Ui.Run(
            Sub(dir)
                Dim q = Open(dir, String.Join(vbCrLf,
                    "MD1表示," & Day(0) & ",,,", "MD2表示," & Day(-3) & ",,,", "MD3表示," & Day(0) & ",,,",
                    "Q4表示," & Day(-8) & ",3/3,,", "Q5表示," & Day(0) & ",2/3,,") & vbCrLf)
                q.CB_QCharaList.SelectedItem = "Alice"
                ' MD1 has a one-day interval and was entered today, so it is waiting. MD2 has a
                ' three-day interval and was entered three days ago, so it is free. Q4's 3/3 from
                ' eight days ago is past the weekly reset, so it shows no count. Q5 at 2/3 is not
                ' yet full.
                Assert.Equal({"MD1表示::待", "MD2表示::", "MD3表示::待", "Q4表示::", "Q5表示:2/3:"}, States(q))
                q.execUpdate(Ui.Chat("メモリアルダンジョン[Q5] に入場しました : 仲間(Alice)"))
                ' The third weekly entry fills Q5 to 3/3 and marks it waiting.
                Assert.Contains("Q5表示:3/3:待", States(q))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheFirstWeeklyRunAfterTheResetCountsFromOneWhenTheChatSwitchesTheWindowToTheCharacter()
        Ui.Run(
            Sub(dir)
                Dim q = Open(dir, "Q4表示," & Day(-8) & ",2/3,," & vbCrLf)
                ' The window has not selected Alice yet, so the chat read must switch to her. The
                ' count then restarts at 1/3 because the last run was eight days ago.
                q.execUpdate(Ui.Chat("メモリアルダンジョン[Q4] に入場しました : 仲間(Alice)"))
                Assert.Equal({"Q4表示:1/3:"}, States(q))
                Assert.Equal("Q4表示," & Day(0) & ",1/3,," & vbCrLf, Ui.ReadSjis(dir & "charaquest/Alice.dat"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ADungeonNoticeAsTheLastLineIsNotJoined()
        Ui.Run(
            Sub(dir)
                Dim q = Open(dir)
                ' A dungeon notice as the final line still leaves the earlier entry recorded.
                q.execUpdate(Ui.Chat("メモリアルダンジョン[MD1] に入場しました : 仲間(Alice)", "メモリアルダンジョン[エンドレスタワー] が消滅しました"))
                Assert.Contains("MD1表示," & Day(0) & ",,,", Ui.ReadSjis(dir & "charaquest/Alice.dat"))
            End Sub)
    End Sub

    <Fact>
    Public Sub AnEntryPastAFullWeeklyCountKeepsTheCountAndEntryAnnouncedTwiceCountsOnce()
        Ui.Run(
            Sub(dir)
                Dim q = Open(dir, "Q4表示," & Day(0) & ",3/3,," & vbCrLf & "Q5表示," & Day(0) & ",1/3,," & vbCrLf)
                q.CB_QCharaList.SelectedItem = "Alice"
                q.execUpdate(Ui.Chat("Q4 クエストが削除されました。", "仲間パーティーのAliceパーティー員がQ5に入場します", "メモリアルダンジョン[Q5] に入場しました : 仲間(Alice)"))
                ' Q4 is already at 3/3, so a further deletion keeps 3/3 and waiting. Q5's entry is
                ' announced twice, by the party line and the entry line, yet rises only from 1/3
                ' to 2/3.
                Assert.Equal({"Q4表示:3/3:待", "Q5表示:2/3:"}, States(q))
            End Sub)
    End Sub

    <Fact>
    Public Sub EveryRowGetsItsMarkWhileTheSortedListMoves()
        Ui.Run(
            Sub(dir)
                Dim q = Open(dir, String.Join(vbCrLf, "MD0表示," & Day(-5) & ",,,", "MD1表示," & Day(-5) & ",,,", "MD2表示," & Day(-5) & ",,,") & vbCrLf)
                q.CB_QCharaList.SelectedItem = "Alice"
                Assert.Equal({"MD0表示::", "MD1表示::", "MD2表示::"}, States(q))
                q.execUpdate(Ui.Chat("MD0 クエストが削除されました。", "MD1 クエストが削除されました。", "MD2 クエストが削除されました。"))
                ' Each of the three rows gets its mark, even though the sorted grid can reorder
                ' rows between updates.
                Assert.Equal({"MD0表示::待", "MD1表示::待", "MD2表示::待"}, States(q))
            End Sub)
    End Sub

    <Fact>
    Public Sub ACharacterAddedByNameOrFromTheChatReachesTheOpenWindow()
        Ui.Run(
            Sub(dir)
                Dim q = Open(dir)
                Dim f = CAnalyze.My.MyProject.Forms.Form1
                f.TB_NewChar.Text = "Bob"
                Ui.Press(f.BTN_SetChar)
                Ui.Chat("Carol : CA")
                ' Carol is added from the chat line just read, and Bob by typed name. Both must
                ' reach the window that is already open.
                Ui.Press(f.BTN_CAuto)
                For Each c In {"Bob", "Carol"}
                    q.execUpdate(Ui.Chat("メモリアルダンジョン[MD1] に入場しました : 仲間(" & c & ")"))
                    Assert.Equal(c, q.CB_QCharaList.SelectedItem)
                    Assert.Contains("MD1表示," & Day(0) & ",,,", Ui.ReadSjis(dir & "charaquest/" & c & ".dat"))
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub EachShiftOptionIsReadBackFromItsOwnKeyAfterASessionThatNeverOpensTheWindow()
        Ui.Run(
            Sub(dir)
                Dim q = Open(dir)
                For Each daily In {True, False}
                    q.CB_ShiftDayly.Checked = daily
                    q.CB_shiftWeekly.Checked = Not daily
                    ' The form is ended, restarted and ended again without opening the window, and
                    ' only then reopened. Each check box must therefore come back from its own
                    ' saved key.
                    Ui.Press(CAnalyze.My.MyProject.Forms.Form1.M_End)
                    Ui.Press(Ui.Restart().M_End)
                    Ui.Restart().CB_Quest.Checked = True
                    q = Ui.Win(Of Questlimit)()
                    Assert.Equal({daily, Not daily}, {q.CB_ShiftDayly.Checked, q.CB_shiftWeekly.Checked})
                Next
            End Sub)
    End Sub

    <Fact>
    Public Sub TheMasterListAddsEditsDeletesSavesAndReloads()
        Ui.Run(
            Sub(dir)
                Dim q = Open(dir)
                Dim ok As Func(Of Form, DialogResult) = Function(d) DialogResult.OK
                ' The handlers answer, in order: a missing display name, its message, a duplicate
                ' of MD1, its message, and finally a valid weekly quest.
                Dim shown = Ui.Dialogs(Sub() Ui.Press(q.BTN_AddQuest),
                                       Fill("新MD", ""), ok, Fill("MD1", "重複"), ok, Fill("新MD", "新MD表示", True))
                Assert.Equal({"クエスト情報", "名称と表示名を入力してください。", "クエスト情報", "同じ名称のクエストが登録済です。", "クエスト情報"}, shown)
                Ui.Dialogs(Sub() Ui.Press(q.BTN_AddQuest), Fill("消すMD", "消す"))
                Assert.True(q.isExistQuestlist("新MD"))
                Assert.True(q.isExistQuestlist("消すMD"))

                q.TabControl1.SelectedTab = q.TabPage2
                SelectQuest(q, "新MD")
                Ui.Dialogs(Sub() Ui.Press(q.BTN_Editquest),
                           Function(d)
                               Assert.Equal("新MD", CType(d, AddQuestinfo).TB_Gameid.Text)
                               ' The edit dialog opens prefilled with the id and the weekly type.
                               Assert.True(CType(d, AddQuestinfo).RB_weekly.Checked)
                               CType(d, AddQuestinfo).TB_Showname.Text = "改名"
                               Return Ui.Click(CType(d, AddQuestinfo).BTN_OK)
                           End Function)
                SelectQuest(q, "消すMD")
                Assert.Equal({"選択行を削除します。よろしいですか？"}, Ui.Dialogs(Sub() Ui.Press(q.BTN_DelQuest)))
                Assert.False(q.isExistQuestlist("消すMD"))
                Ui.Press(q.BTN_Savequest)

                ' Appends a two-field line in code page 932 (Shift-JIS). Reopening must accept it
                ' without showing any dialog.
                File.AppendAllText(dir & "questlist.dat", "短MD,0" & vbCrLf, Text.Encoding.GetEncoding(932))
                Dim f = Ui.Restart()
                Assert.Empty(Ui.Dialogs(Sub() f.CB_Quest.Checked = True))
                q = Ui.Win(Of Questlimit)()
                Assert.True(q.isExistQuestlist("短MD"))
                Assert.True(q.isExistQuestlist("新MD"))
                Assert.False(q.isExistQuestlist("消すMD"))
                ' The renamed display name, the weekly type "1" and the interval 2 set by Fill
                ' survive the save and reload.
                Assert.Equal("改名", q.MotherList.GetQuestname("新MD"))
                Assert.Equal("1", q.MotherList.GetQType("新MD"))
                Assert.Equal(2, q.MotherList.GetInterval("新MD"))
            End Sub)
    End Sub

    ''' <summary>
    ''' Returns a handler for the quest dialog that fills the id, display name and type, always sets
    ''' the interval to 2, and clicks OK.
    ''' </summary>
    Private Shared Function Fill(id As String, shownName As String, Optional weekly As Boolean = False) As Func(Of Form, DialogResult)
        Return Function(d)
                   Dim a = CType(d, AddQuestinfo)
                   a.TB_Gameid.Text = id
                   a.TB_Showname.Text = shownName
                   a.RB_weekly.Checked = weekly
                   a.Num_DayInterval.Value = 2
                   Return Ui.Click(a.BTN_OK)
               End Function
    End Function

    Private Shared Sub SelectQuest(q As Questlimit, name As String)
        q.QuestList.ClearSelection()
        ' First throws when no row has that name in the first cell, so a missing quest fails the
        ' test at once.
        q.QuestList.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = name).Selected = True
    End Sub

    <Fact>
    Public Sub ASecurityNumberGoesToTheClipboard()
        Ui.Run(
            Sub(dir)
                Dim q = Open(dir)
                ' The number in a security-number line is copied to the clipboard on its own.
                q.execUpdate(Ui.Chat("セキュリティ番号は188番です"))
                Assert.Equal("188", Clipboard.GetText())
            End Sub)
    End Sub
End Class
