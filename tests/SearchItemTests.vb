Imports CAnalyze

''' <summary>
''' アイテム価格: SearchItem as Form1 opens it, fed through Form1.Readbuf.
''' </summary>
Public Class SearchItemTests

    ''' <summary>
    ''' Starts the main window, registers Alice as a character and checks CB_CheckItem, which opens
    ''' the SearchItem window that is returned. With Alice registered, the other tests can strip
    ''' "Aliceの" owners and run her calculation lines.
    ''' </summary>
    Private Shared Function Open(dir As String) As SearchItem
        Dim f = Ui.StartMain()
        f.LB_Charname.Items.Add(New CharacterInfo("Alice"))
        f.CB_CheckItem.Checked = True
        Return Ui.Win(Of SearchItem)()
    End Function

    ''' <summary>
    ''' name|price|weight|price per weight|count|subtotal of each row.
    ''' </summary>
    Private Shared Function Rows(s As SearchItem) As String()
        ' The new-row placeholder is skipped and cell 0 is left out. Convert.ToString turns an
        ' empty cell's Nothing into "", so an unpriced row shows as runs of bars, as in
        ' "謎の石||||1|".
        Return s.DG.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", Enumerable.Range(1, 6).Select(Function(i) Convert.ToString(r.Cells(i).Value)))).ToArray()
    End Function

    <Fact>
    Public Sub PickedUpItemsArePricedAndTotalled()
        Ui.Run(
            Sub(dir)
                Dim s = Open(dir)
                ' "ゼロピ" and "ー 5 個獲得" are one name broken over two chat lines, and the test
                ' expects them joined into one ゼロピー row.
                s.setData(Ui.Chat("赤ポーション 3 個獲得", "謎の石 1 個獲得", "ゼロピ", "ー 5 個獲得"))
                Dim got = Rows(s)
                ' Per-weight price is price over weight to one decimal (31/7 ≈ 4.43 gives 4.4),
                ' and the subtotal is price times count (31*3 = 93).
                Assert.Equal("赤ポーション|31|7|4.4|3|93", got(0))
                ' An item with no known price keeps only its count, and every derived cell stays
                ' blank.
                Assert.Equal("謎の石||||1|", got(1))
                Assert.Equal("ゼロピー|3|1|3.0|5|15", got(2))
                ' setData totals the rows while one cell is selected: Windows selects the first cell of
                ' the rebuilt rows, Mono none, so the test takes the total as that step does.
                GetType(SearchItem).GetMethod("calcAll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(s, Nothing)
                ' Only priced rows add to the total: 93 + 15 = 108, and 謎の石 adds nothing.
                Assert.Equal("108", s.Total.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SuffixesAndOwnersAreStrippedAndEquippedItemsCountWhenAsked()
        Ui.Run(
            Sub(dir)
                Dim s = Open(dir)
                ' Four lines cover a prefix to strip (シャープ), an owner to strip (Alice is
                ' registered), an equip line, and "Aliceのの実", which must keep its whole name.
                Dim lines = {"シャープ 橙ポーション 1 個獲得", "Aliceの黄ポーション 2 個獲得", "コットンシャツ [1]アイテムが装備できました。", "Aliceのの実 1 個獲得"}
                s.setData(Ui.Chat(lines))
                ' Before CB_equip is checked, the equip line gives no row. 黄ポーション shows 341/13 ≈
                ' 26.23 as 26.2, and 341*2 = 682.
                Assert.Equal({"橙ポーション|124|10|12.4|1|124", "黄ポーション|341|13|26.2|2|682", "Aliceのの実||||1|"}, Rows(s))
                s.CB_equip.Checked = True
                s.setData(Ui.Chat(lines))
                ' Once equipping counts, the equipped item becomes the third row with its "[1]"
                ' kept, and 6/10 shows as ".6".
                Assert.Equal("コットンシャツ [1]|6|10|.6|1|6", Rows(s)(2))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheCutKeepsOnlyTheRowsAfterTheCutLineOfEachMode()
        Ui.Run(
            Sub(dir)
                Dim s = Open(dir)
                Dim f = CAnalyze.My.MyProject.Forms.Form1
                ' Each cut mode has its own marker line in this one log: an equip line, a
                ' four-character line from Alice, a chosen text and a save line.
                Dim lines = {"ゼロピー 1 個獲得", "[衣装] 帽子が装備されました。", "橙ポーション 1 個獲得", "Alice : ああああ",
                             "黄ポーション 1 個獲得", "赤ポーション 2 個獲得", "C:\Game\Chat\Chat.txt に保存しました。", "ゼロピー 3 個獲得"}
                ' Index 0 of the joined row is the name and index 4 is the count, so each entry
                ' reads like "ゼロピー3".
                Dim names = Function() Rows(s).Select(Function(r) r.Split("|"c)(0) & r.Split("|"c)(4)).ToArray()
                s.setData(Ui.Chat(lines))
                ' Uncut, each of the five pickup lines gives a row, and the two ゼロピー pickups stay
                ' separate.
                Assert.Equal(5, Rows(s).Length)
                s.CB_cut.Checked = True
                f.RB_Wear.Checked = True
                s.setData(Ui.Chat(lines))
                ' The wear cut keeps only what follows the last equip line.
                Assert.Equal({"橙ポーション1", "黄ポーション1", "赤ポーション2", "ゼロピー3"}, names())
                f.RB_4char.Checked = True
                s.setData(Ui.Chat(lines))
                ' The four-character cut starts after "Alice : ああああ".
                Assert.Equal({"黄ポーション1", "赤ポーション2", "ゼロピー3"}, names())
                f.RB_cuttext.Checked = True
                f.TB_cutText.Text = "赤ポーション"
                s.setData(Ui.Chat(lines))
                ' The text cut keeps the line that holds the text itself.
                Assert.Equal({"赤ポーション2", "ゼロピー3"}, names())
                f.CB_cut_save.Checked = True
                s.setData(Ui.Chat(lines))
                ' The save cut starts after the save line.
                Assert.Equal({"ゼロピー3"}, names())
                f.LChat.Text = "C:\Program Files (x86)\Game\Chat.txt"
                ' The save line is built from LChat, so a path with spaces and parentheses must
                ' still be found.
                lines(6) = f.LChat.Text & " に保存しました。"
                s.setData(Ui.Chat(lines))
                Assert.Equal({"ゼロピー3"}, names())
            End Sub)
    End Sub

    <Fact>
    Public Sub RowsWithoutPriceFoldAway()
        Ui.Run(
            Sub(dir)
                Dim s = Open(dir)
                s.setData(Ui.Chat("赤ポーション 3 個獲得", "謎の石 1 個獲得"))
                s.CB_Close.Checked = True
                ' With CB_Close checked, the unpriced row shrinks below the template height and
                ' the priced row keeps it. Unchecking restores the full height.
                Assert.True(s.DG.Rows(1).Height < s.DG.RowTemplate.Height)
                Assert.Equal(s.DG.RowTemplate.Height, s.DG.Rows(0).Height)
                s.CB_Close.Checked = False
                Assert.Equal(s.DG.RowTemplate.Height, s.DG.Rows(1).Height)
                ' When the window narrows to 300, the name column stops at its minimum width.
                s.Width = 300
                Assert.Equal(s.DG.Columns(0).MinimumWidth, s.DG.Columns(0).Width)
            End Sub)
    End Sub

    <Fact>
    Public Sub TheFourCharacterCutWorksForEachCharacterAndCutsNothingWithNoneRegistered()
        Ui.Run(
            Sub(dir)
                Dim s = Open(dir)
                Dim f = CAnalyze.My.MyProject.Forms.Form1
                f.LB_Charname.Items.Add(New CharacterInfo("Bob"))
                s.CB_cut.Checked = True
                f.RB_4char.Checked = True
                ' Bob's four-character line cuts as Alice's does, leaving only 赤ポーション.
                Dim lines = {"ゼロピー 1 個獲得", "Bob : ーーーー", "赤ポーション 2 個獲得"}
                s.setData(Ui.Chat(lines))
                Assert.Equal(1, Rows(s).Length)
                ' With no characters registered there is no cut marker, so both rows stay.
                f.LB_Charname.Items.Clear()
                s.setData(Ui.Chat(lines))
                Assert.Equal(2, Rows(s).Length)
            End Sub)
    End Sub

    <Fact>
    Public Sub CalculationLinesOfRegisteredCharactersShowTheirResult()
        Ui.Run(
            Sub(dir)
                Dim s = Open(dir)
                ' Grace is not registered, so her line gives no row. The expected results show
                ' precedence (14), left-to-right subtraction (3500), a whole-number quotient (7/2
                ' = 3) and a leading minus (-5).
                s.setData(Ui.Chat("Alice : 計算 2+3*4", "Alice : 計算 5000-1200-300", "Alice : 計算 1-2*3+4", "Grace : 計算 1+2", "Alice : 計算 7/2", "Alice : 計算 -5"))
                Assert.Equal({"2+3*4|14||||", "5000-1200-300|3500||||", "1-2*3+4|-1||||", "7/2|3||||", "-5|-5||||"}, Rows(s))
            End Sub)
    End Sub

    <Fact>
    Public Sub RecordAppendsTheSelectedNamesToTodaysHistory()
        Ui.Run(
            Sub(dir)
                Dim s = Open(dir)
                s.setData(Ui.Chat("赤ポーション 3 個獲得", "謎の石 1 個獲得", "ゼロピー 1 個獲得"))
                s.DG.ClearSelection()
                ' Rows 0 and 2 are selected in different columns. A row's name counts whichever of
                ' its cells is selected, and row 1 stays out.
                s.DG.Rows(0).Cells(1).Selected = True
                s.DG.Rows(2).Cells(3).Selected = True
                Dim shown = Ui.Dialogs(Sub() Ui.Press(s.MI_Set))
                Assert.Equal({"記録しました。" & vbCrLf & "赤ポーション" & vbCrLf & "ゼロピー" & vbCrLf}, shown)
                Ui.Dialogs(Sub() Ui.Press(s.MI_Set))
                ' The second press appends rather than rewrites, giving four lines in the day's
                ' Shift_JIS file named by yyyyMMdd.
                Assert.Equal({"赤ポーション", "ゼロピー", "赤ポーション", "ゼロピー"}, File.ReadAllLines(dir & "history/log" & Date.Now.ToString("yyyyMMdd") & ".txt", Text.Encoding.GetEncoding(932)))
            End Sub)
    End Sub
End Class
