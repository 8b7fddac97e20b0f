Imports CAnalyze

''' <summary>
''' The main window: Form1 as the program starts it.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' A first start in an empty folder writes CAnalyze.ini with VER_INIT = 1 and the item, suffix
    ''' and MVP lists. It also creates the history, mapinfo, mapinfo/halloween and questcount
    ''' folders and shows the map window.
    ''' </summary>
    <Fact>
    Public Sub StartWritesTheDefaultFilesAndFolders()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                For Each name In {"CAnalyze.ini", "itemlist.dat", "btext.dat", "mvplist.dat"}
                    Assert.True(File.Exists(dir & name), name)
                Next
                Assert.Contains("VER_INIT = 1", Ui.ReadSjis(dir & "CAnalyze.ini"))
                For Each folder In {"history", "mapinfo", "mapinfo/halloween", "questcount"}
                    Assert.True(Directory.Exists(dir & folder), folder)
                Next
                Assert.Equal("CAnalyze", f.Text)
                Assert.True(f.wMap.Visible)
            End Sub)
    End Sub

    ''' <summary>
    ''' An ini with an older VER_INIT is merged rather than replaced. The version rises to 1, the
    ''' user's SERVER_ID = 3 stays and selects server index 3, and missing keys such as
    ''' QC_SHIFT_WEEKLY are added with their defaults.
    ''' </summary>
    <Fact>
    Public Sub AnOlderIniIsMergedWithTheDefaultsAndKeepsTheUsersValues()
        Ui.Run(
            Sub(dir)
                Ui.WriteSjis(dir & "CAnalyze.ini", "VER_INIT = 0" & vbCrLf & "SERVER_ID = 3" & vbCrLf)
                Dim f = Ui.StartMain()
                Dim ini = Ui.ReadSjis(dir & "CAnalyze.ini")
                Assert.Contains("VER_INIT = 1", ini)
                Assert.Contains("SERVER_ID = 3", ini)
                Assert.Contains("QC_SHIFT_WEEKLY = 0", ini)
                Assert.Equal(3, f.CB_Server.SelectedIndex)
            End Sub)
    End Sub

    ''' <summary>
    ''' Each argument is handled in turn: debug shows 'Debug Mode.', and any other argument shows
    ''' 'Unknown Arg[...]' with its text. Debug mode shows CheckBox1 on TabPage2, and
    ''' double-clicking PB1 hides it again.
    ''' </summary>
    <Fact>
    Public Sub DebugShowsTheItemTableCheckboxAndAnotherArgumentIsReported()
        Ui.Run(
            Sub(dir)
                Dim f As Form1 = Nothing
                Dim shown = Ui.Dialogs(Sub() f = Ui.StartMain("debug", "verbose"))
                Assert.Equal({"Debug Mode.", "Unknown Arg[verbose]"}, shown)
                f.TabControl1.SelectedTab = f.TabPage2
                Assert.True(f.CheckBox1.Visible)
                Ui.DoubleClick(f.PB1)
                Assert.False(f.CheckBox1.Visible)
            End Sub)
    End Sub

    ''' <summary>
    ''' Only the last path accepted with OK remains in T_PATH and LChat, and the ini is written
    ''' without waiting for End. Cancel leaves both as they were.
    ''' </summary>
    <Fact>
    Public Sub PathDialogSetsTPathAndCancelLeavesIt()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                For Each p In {"Chat=1/Chat.txt", "Chat/Chat.txt"}
                    Ui.Dialogs(Sub() Ui.Press(f.BTN_SetChat),
                               Function(d)
                                   CType(d, PathDialog).TB_Path.Text = dir & p
                                   Return Ui.Click(CType(d, PathDialog).BTN_OK)
                               End Function)
                Next
                Ui.Dialogs(Sub() Ui.Press(f.BTN_SetChat),
                           Function(d)
                               CType(d, PathDialog).TB_Path.Text = "elsewhere.txt"
                               Return Ui.Click(CType(d, PathDialog).BTN_Cancel)
                           End Function)
                Assert.Contains("T_PATH = " & dir & "Chat/Chat.txt" & vbCrLf, Ui.ReadSjis(dir & "CAnalyze.ini"))
                Assert.Equal(dir & "Chat/Chat.txt", f.LChat.Text)
            End Sub)
    End Sub

    ''' <summary>
    ''' CB_KCount and the tray item M_KCount mirror each other and show or hide KillCount. Timer1,
    ''' the chat watch, runs while a helper window is on: it goes off when KillCount is switched off
    ''' here, and on again with CALFO.
    ''' </summary>
    <Fact>
    Public Sub AHelpersCheckboxAndTrayItemSwitchItsWindowAndTheWatchTogether()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                f.CB_KCount.Checked = True
                Assert.True(f.M_KCount.Checked)
                Assert.True(Ui.Win(Of KillCount).Visible)
                Assert.True(f.Timer1.Enabled)
                Ui.Press(f.M_KCount)
                Assert.False(f.CB_KCount.Checked)
                Assert.False(Ui.Win(Of KillCount).Visible)
                Assert.False(f.Timer1.Enabled)
                Ui.Press(f.M_CALFO)
                Assert.True(f.CB_CALFO.Checked)
                Assert.True(Ui.Win(Of CALFO).Visible)
                Assert.True(f.Timer1.Enabled)
            End Sub)
    End Sub

    ''' <summary>
    ''' Closing the main window only hides it and leaves the ini as it was, still SERVER_ID = 0. End
    ''' writes the settings, including MW_X from the map window's left edge, and also writes the
    ''' user list and count target files.
    ''' </summary>
    <Fact>
    Public Sub EndSavesTheSettingsWhileClosingOnlyHides()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                f.CB_Server.SelectedIndex = 3
                f.wMap.Left = 140
                f.Close()
                Assert.False(f.Visible)
                Assert.Contains("SERVER_ID = 0", Ui.ReadSjis(dir & "CAnalyze.ini"))
                Ui.Press(f.M_End)
                Dim ini = Ui.ReadSjis(dir & "CAnalyze.ini")
                Assert.Contains("SERVER_ID = 3", ini)
                Assert.Contains("MW_X = 140", ini)
                Assert.True(File.Exists(dir & "userlist.dat"))
                Assert.True(File.Exists(dir & "counttgt.dat"))
            End Sub)
    End Sub

    ''' <summary>
    ''' CB_CALFO is checked so that Timer1 runs. The watch reads a new chat file into Readbuf, takes
    ''' Alice, the registered character who speaks, as the current name, and deletes the file. With
    ''' CB_Rename checked it keeps the file under a timestamped Chat_ name and saves LOG_RENAME = 1
    ''' at once. The name is cleared when no registered character speaks.
    ''' </summary>
    <Fact>
    Public Sub TheWatcherReadsTheChatFindsTheCharacterAndDeletesOrRenamesTheFile()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                Dim chat = dir & "Chat/Chat.txt"
                Directory.CreateDirectory(dir & "Chat")
                f.MeOpt.SetRow("T_PATH", chat)
                f.TB_NewChar.Text = "Alice"
                Ui.Press(f.BTN_SetChar)
                f.CB_CALFO.Checked = True
                Ui.WriteSjis(chat, "Bob : やあ" & vbCrLf & "Alice : こんにちは" & vbCrLf)
                Ui.WaitFor(Function() Not File.Exists(chat))
                Assert.Contains("Bob : やあ", f.Readbuf.Text)
                Assert.Equal("Alice", f.curCharaname)
                Assert.Empty(Directory.GetFiles(dir & "Chat"))
                f.CB_Rename.Checked = True
                Ui.WriteSjis(chat, "Bob : またね" & vbCrLf)
                Ui.WaitFor(Function() Not File.Exists(chat))
                Assert.Equal("", f.curCharaname)
                Dim kept = Path.GetFileName(Directory.GetFiles(dir & "Chat").Single())
                Assert.Matches("^Chat_\d{6}_\d{6}_\d{3}\.txt$", kept)
                Assert.Contains("LOG_RENAME = 1", Ui.ReadSjis(dir & "CAnalyze.ini"))
                ' The file is held open exclusively for a while. After it is released the watch
                ' still removes it, so a lock only delays the watch.
                Using locked As New FileStream(chat, FileMode.Create, FileAccess.Write, FileShare.None)
                    locked.WriteByte(65)
                    locked.Flush()
                    Ui.Pump(3000)
                End Using
                Ui.WaitFor(Function() Not File.Exists(chat))
            End Sub)
    End Sub

    <Fact>
    Public Sub BackupMovesTheChatFolderFilesIntoTodaysBackup()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                Directory.CreateDirectory(dir & "Chat")
                File.WriteAllText(dir & "Chat/Chat_1.txt", "a")
                File.WriteAllText(dir & "Chat/Chat_2.txt", "b")
                ' T_PATH uses a backslash here, and the backup folder is still found next to the
                ' chat file.
                f.MeOpt.SetRow("T_PATH", dir & "Chat\Chat.txt")
                Ui.Press(f.BTN_BackupChat)
                Dim backup = dir & "Chat/backup" & Date.Now.ToString("yyyyMMdd")
                Assert.Equal({"Chat_1.txt", "Chat_2.txt"}, Directory.GetFiles(backup).Select(Function(x) Path.GetFileName(x)).OrderBy(Function(x) x))
                Assert.Empty(Directory.GetFiles(dir & "Chat"))
            End Sub)
    End Sub

    ''' <summary>
    ''' Empty and duplicate names are ignored, and new characters join group A, shown as '[A] name'.
    ''' CAuto adds each 'name : text' speaker in Readbuf that is not yet listed, Carol here, but not
    ''' the 獲得経験値 line.
    ''' </summary>
    <Fact>
    Public Sub CharactersAreAddedDeletedDetectedMovedRegroupedAndSaved()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                For Each name In {"Alice", "", "Bob", "Alice"}
                    f.TB_NewChar.Text = name
                    Ui.Press(f.BTN_SetChar)
                Next
                Assert.Equal({"[A] Alice", "[A] Bob"}, Names(f))
                f.Readbuf.Text = "Carol : CA" & vbCrLf & "獲得経験値 : CA" & vbCrLf & "Bob : CA" & vbCrLf
                Ui.Press(f.BTN_CAuto)
                Assert.Equal({"[A] Alice", "[A] Bob", "[A] Carol"}, Names(f))
                f.LB_Charname.SelectedIndex = 2
                ' Up and Down each move the selected character by one place.
                Ui.Press(f.BTN_CItemUp)
                Assert.Equal({"[A] Alice", "[A] Carol", "[A] Bob"}, Names(f))
                f.LB_Charname.SelectedIndex = 0
                Ui.Press(f.BTN_CItemDown)
                Assert.Equal({"[A] Carol", "[A] Alice", "[A] Bob"}, Names(f))
                f.LB_Charname.SelectedIndex = 2
                Ui.Press(f.BTN_DelChar)
                ' After the delete, userlist.dat already holds one line per character: the group,
                ' a tab, then the name.
                Assert.Equal("A" & vbTab & "Carol" & vbCrLf & "A" & vbTab & "Alice" & vbCrLf, Ui.ReadSjis(dir & "userlist.dat"))
                f.LB_Charname.SelectedIndex = 1
                ' Double-clicking opens a dialog with one ComboBox for the group. Choosing C with
                ' OK regroups Alice, and Save writes the change.
                Ui.Dialogs(Sub() Ui.DoubleClick(f.LB_Charname),
                           Function(d)
                               d.Controls.OfType(Of ComboBox).Single().SelectedItem = "C"
                               Return DialogResult.OK
                           End Function)
                Assert.Equal("[C] Alice", f.LB_Charname.Items(1).ToString())
                Ui.Press(f.Btn_SaveChar)
                Assert.Equal("A" & vbTab & "Carol" & vbCrLf & "C" & vbTab & "Alice" & vbCrLf, Ui.ReadSjis(dir & "userlist.dat"))
            End Sub)
    End Sub

    ''' <summary>
    ''' Each entry's display text, '[group] name'.
    ''' </summary>
    Private Shared Function Names(f As Form1) As String()
        Return f.LB_Charname.Items.Cast(Of Object).Select(Function(x) x.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' Search matches an ID or part of a name: 909 finds ゼロピー, and searching ポーション upward from
    ''' there finds 黄, 橙 and 赤 in turn. Shift+Enter, Button1 and Shift+F3 search up from the current
    ''' selection. Past the last match the message リストの最後まで検索しました。 appears, and the same message
    ''' appears for '[', which matches nothing.
    ''' </summary>
    <Fact>
    Public Sub ItemSearchGoesDownAndUpByIdOrNameAndTheListSaves()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                f.TB_Starget.Text = "909"
                Ui.Press(f.BTN_SearchItem)
                Assert.Equal("ゼロピー", Selected(f))
                f.TB_Starget.Text = "ポーション"
                Ui.Key(f.TB_Starget, Keys.Enter Or Keys.Shift)
                Assert.Equal("黄ポーション", Selected(f))
                Ui.Press(f.Button1)
                Assert.Equal("橙ポーション", Selected(f))
                Ui.Key(f.TB_Starget, Keys.F3 Or Keys.Shift)
                Assert.Equal("赤ポーション", Selected(f))
                Dim shown = Ui.Dialogs(Sub() Ui.Key(f.TB_Starget, Keys.F3 Or Keys.Shift))
                Assert.Equal({"リストの最後まで検索しました。"}, shown)
                ' Enter searches down from 赤 and finds 橙 again.
                Ui.Key(f.TB_Starget, Keys.Enter)
                Assert.Equal("橙ポーション", Selected(f))
                f.TB_Starget.Text = "["
                Assert.Equal({"リストの最後まで検索しました。"}, Ui.Dialogs(Sub() Ui.Press(f.BTN_SearchItem)))
                ' An edited text cell is saved by SItem as the fifth field of the item's line.
                f.ItemList.Rows(0).Cells("text").Value = "メモ"
                Ui.Press(f.BTN_SItem)
                Assert.Contains("501,赤ポーション,50,7,メモ,", Ui.ReadSjis(dir & "itemlist.dat"))
            End Sub)
    End Sub

    ''' <summary>
    ''' The name cell of the first selected row of Form1's item grid.
    ''' </summary>
    Private Shared Function Selected(f As Form1) As String
        Return f.ItemList.SelectedRows(0).Cells("name").Value.ToString()
    End Function

    <Fact>
    Public Sub SuffixesAreAddedDeletedAndSaved()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                ' An empty suffix is ignored and only one of シャープ and ハイ is new, so the count
                ' grows by one. Deleting the first entry and saving leaves exactly three lines.
                Dim count = f.BottomList.Items.Count
                For Each suffix In {"", "シャープ", "ハイ"}
                    f.TB_BtmItem.Text = suffix
                    Ui.Press(f.BTN_AddBtm)
                Next
                Assert.Equal(count + 1, f.BottomList.Items.Count)
                f.BottomList.SelectedIndex = 0
                Ui.Press(f.BTN_DelBtm)
                Ui.Press(f.BTN_SaveBtm)
                Assert.Equal("強固な" & vbCrLf & "オブアビリティ" & vbCrLf & "ハイ" & vbCrLf, Ui.ReadSjis(dir & "btext.dat"))
            End Sub)
    End Sub

    ''' <summary>
    ''' Typing a known item name stores its ID in CUT_ITEMID at once, 909 for ゼロピー, and an unknown
    ''' name stores 0. RB_cuttext and CB_cut_save reach the ini at End as CUT_MODE = 2 and CUT_SAVE
    ''' = 1.
    ''' </summary>
    <Fact>
    Public Sub TheCutLineItemNameIsStoredAsItsIdAndSavedWithTheMode()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                f.TB_cutText.Text = "ゼロピー"
                Assert.Equal("909", f.MeOpt.GetString("CUT_ITEMID"))
                f.TB_cutText.Text = "ゼロピーではない"
                Assert.Equal("0", f.MeOpt.GetString("CUT_ITEMID"))
                f.TB_cutText.Text = "赤ポーション"
                f.RB_cuttext.Checked = True
                f.CB_cut_save.Checked = True
                Ui.Press(f.M_End)
                Dim ini = Ui.ReadSjis(dir & "CAnalyze.ini")
                Assert.Contains("CUT_ITEMID = 501", ini)
                Assert.Contains("CUT_MODE = 2", ini)
                Assert.Contains("CUT_SAVE = 1", ini)
            End Sub)
    End Sub

    ''' <summary>
    ''' The result replaces the expression and keeps operator precedence: 10-2*3 gives 4, and the
    ''' parentheses make (2+3)*4 give 20.
    ''' </summary>
    <Fact>
    Public Sub TheCalculatorButtonEvaluatesTheExpression()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                f.TB_Calc.Text = "(2+3)*4"
                Ui.Press(f.Button2)
                Assert.Equal("20", f.TB_Calc.Text)
                f.TB_Calc.Text = "10-2*3"
                Ui.Press(f.Button2)
                Assert.Equal("4", f.TB_Calc.Text)
            End Sub)
    End Sub
End Class
