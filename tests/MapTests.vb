Imports CAnalyze

''' <summary>
''' 地図情報: MapMan and the MapWin overlay as Form1 opens them, fed through Form1.Readbuf.
''' </summary>
Public Class MapTests

    ''' <summary>
    ''' Drives the map manager window and its overlay the way the main form opens them, inside a
    ''' scratch directory that Ui.Run supplies. Open writes a map01 file holding one stored object,
    ''' registers Alice and checks the map box; Ui.Win then returns the manager that checking
    ''' opened. Feed pushes chat lines into the overlay of the default Form1 instance, so it works
    ''' only after Open has run. Assertions read the grid through Objects or read the saved
    ''' Shift-JIS map files directly.
    ''' </summary>
    Private Shared Function Open(dir As String) As MapMan
        Dim f = Ui.StartMain()
        f.LB_Charname.Items.Add(New CharacterInfo("Alice"))
        ' The first record is the size line, with width 400 and height 300. Each later line is one
        ' object, in the same six-field layout that Objects produces.
        Ui.WriteSjis(dir & "mapinfo/_map01.dat", "size,400,300,1,1,dummy" & vbCrLf & "shop,10,20,1,5,店" & vbCrLf)
        f.CB_Map.Checked = True
        Return Ui.Win(Of MapMan)()
    End Function

    Private Shared Sub Feed(ParamArray lines() As String)
        ' Goes through the default Form1 instance's overlay rather than through the manager, so it
        ' reaches only the window that Open created.
        CAnalyze.My.MyProject.Forms.Form1.wMap.setData(Ui.Chat(lines))
    End Sub

    Private Shared Function Objects(m As MapMan) As String()
        ' Skipping the new-row placeholder lets an empty grid give an empty array. Sorting makes
        ' expectations independent of row order, so "Alice,…" comes before "shop,…".
        Return m.DGV.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join(",", Enumerable.Range(0, 6).Select(Function(i) Convert.ToString(r.Cells(i).Value)))).
            OrderBy(Function(x) x).ToArray()
    End Function

    Private Shared Sub SelectObject(m As MapMan, id As String)
        m.DGV.ClearSelection()
        ' First throws when no row has that id in cell 0, so a missing object fails the test at
        ' once. ClearSelection leaves exactly one row selected for the edit and delete buttons.
        m.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) Convert.ToString(r.Cells(0).Value) = id).Selected = True
    End Sub

    <Fact>
    Public Sub MapLinesLoadTheMapAndRegisteredPositionLinesAddObjects()
        Ui.Run(
            Sub(dir)
                Dim m = Open(dir)
                ' A line with a map name in parentheses loads map01. The asserts expect the map
                ' name, width 400 from the size record, x 120 from the line, the single stored
                ' object, and the raw line in the where-list.
                Feed("Bob(map01) : 120, 85")
                Assert.Equal("map01", m.TB_MName.Text)
                Assert.Equal("400", m.TB_W.Text)
                Assert.Equal("120", m.TB_Px.Text)
                Assert.Equal({"shop,10,20,1,5,店"}, Objects(m))
                Assert.Equal({"Bob(map01) : 120, 85"}, m.LB_WhereList.Items.Cast(Of String))
                ' Of these position lines, only the one from the registered Alice becomes an
                ' object. It takes style 23 and size 9 from the line and is tagged 一時登録. Bob's
                ' "30, 40" adds nothing.
                Feed("Bob(map01) : 121, 86", "Bob : こんにちは", "Bob : 30, 40", "Alice : 10, 20 style=23 size=9")
                Assert.Equal({"Alice,10,20,23,9,一時登録", "shop,10,20,1,5,店"}, Objects(m))
                ' A new object is written to the map file in the same read, not only to the grid.
                Assert.Contains("Alice,10,20,23,9,一時登録", Ui.ReadSjis(dir & "mapinfo/_map01.dat"))
                ' Replaying Bob's lines without Alice's leaves the count at two, so an
                ' unregistered speaker's position never adds a row.
                Feed("Bob(map01) : 121, 86", "Bob : こんにちは", "Bob : 30, 40")
                Assert.Equal(2, Objects(m).Length)
                Ui.WriteSjis(dir & "mapinfo/_map03.dat", "size,200,100,1,1,dummy" & vbCrLf)
                Feed("Bob(map03) : 5, 5", "Bob : こんにちは", "Alice : 1, 2")
                ' Exact equality shows that the object is appended after the size record with CRLF
                ' endings. When the line gives no style or size, the defaults 4 and 5 are used.
                Assert.Equal("size,200,100,1,1,dummy" & vbCrLf & "Alice,1,2,4,5,一時登録" & vbCrLf, Ui.ReadSjis(dir & "mapinfo/_map03.dat"))
            End Sub)
    End Sub

    <Fact>
    Public Sub AnObjectNamedWithACommaIsSavedSoThatItsMapLoadsAgain()
        Ui.Run(
            Sub(dir)
                Dim m = Open(dir)
                Feed("Bob(map01) : 50, 60", "Alice : 70, 80")
                ' The second map line loads map01 again from its file. The expected row keeps the
                ' map line's 50,60 and shows the comma in the name stored as a full-width comma,
                ' so the saved line still splits into six fields.
                Feed("Bob(map01) : 55, 65")
                Assert.Equal({"70，,50,60,3,5,自動登録", "shop,10,20,1,5,店"}, Objects(m))
            End Sub)
    End Sub

    <Fact>
    Public Sub ObjectsGoToTheCurrentMapInALaterReadAndANewMapStartsEmpty()
        Ui.Run(
            Sub(dir)
                Dim m = Open(dir)
                Feed("Alice(map01) : 120, 85")
                ' Sent in a later read than the map line, so this checks that the current map is
                ' kept between reads.
                Feed("Alice : 30, 40")
                Assert.Contains("Alice,30,40,4,5,一時登録", Ui.ReadSjis(dir & "mapinfo/_map01.dat"))
                Feed("Alice(map02) : 50, 60")
                ' map02 has no file yet, so the grid starts empty instead of keeping map01's
                ' objects.
                Assert.Empty(Objects(m))
                Feed("Alice : 1, 2")
                ' The map02 file created by the position line must not inherit map01's shop row.
                Assert.DoesNotContain("shop", Ui.ReadSjis(dir & "mapinfo/_map02.dat"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheManagerTurnsTheMapOffAndCheckingItAgainOpensANewOne()
        Ui.Run(
            Sub(dir)
                Dim m = Open(dir)
                Dim f = CAnalyze.My.MyProject.Forms.Form1
                Dim chat = dir & "Chat/Chat.txt"
                Directory.CreateDirectory(dir & "Chat")
                ' Points the chat path at a file in the scratch directory and turns on CB_CALFO,
                ' so the main form reads that file itself. The file disappearing is used below as
                ' the sign that it was read.
                f.MeOpt.SetRow("T_PATH", chat)
                f.CB_CALFO.Checked = True
                m.Close()
                ' Closing the manager must clear both the check box and the menu item that toggle
                ' the map.
                Assert.False(f.CB_Map.Checked Or f.M_Map.Checked)
                Ui.WriteSjis(chat, "Alice(map01) : 120, 85" & vbCrLf)
                ' Waits until the chat file has been consumed while the map is off. The pump then
                ' lets any pending UI work from that read run.
                Ui.WaitFor(Function() Not File.Exists(chat))
                Ui.Pump(500)
                f.CB_Map.Checked = True
                ' Checking the box again creates a new manager instead of reviving the closed one,
                ' which is why the last assert fetches it again through Ui.Win.
                Assert.NotSame(m, Ui.Win(Of MapMan)())
                Feed("Alice(map01) : 120, 85")
                Assert.Equal("map01", Ui.Win(Of MapMan)().TB_MName.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AHalloweenLineAfterAMapLineIsLoggedAndMarkedOnTheHalloweenTab()
        Ui.Run(
            Sub(dir)
                Dim m = Open(dir)
                ' A numbered bear line straight after a map line is logged to
                ' halloween/A_bear007.txt with the map and coordinates. It is also added as an
                ' auto-registered object at the map line's position.
                Feed("Alice(map01) : 120, 85", "Alice : No.007 のジャッキーベア")
                Assert.Equal("map:map01 x:120 y:85", Ui.ReadSjis(dir & "mapinfo/halloween/A_bear007.txt"))
                Assert.Contains("ジャッキーベア No.007,120,85,3,5,自動登録", Objects(m))
                m.RB_Tgt_Bear.Checked = True
                m.CB_GroupID.SelectedItem = "A"
                Ui.Press(m.BTN_CHK_Halloween)
                ' Checking group A for bears lists entries; the third is expected to show number
                ' 007 with its location text.
                Assert.Equal("No.007　moc_fild12 45, 300", m.LB_HWItem.Items(2))
                ' Presetting the clipboard makes any copy visible. Double-clicking the last entry
                ' is expected to copy nothing.
                Clipboard.SetText("-")
                m.LB_HWItem.SelectedIndex = m.LB_HWItem.Items.Count - 1
                Ui.DoubleClick(m.LB_HWItem)
                Assert.Equal("-", Clipboard.GetText())
                ' existingNumbers is private, so reflection reads it. It should hold only "007",
                ' the number logged above.
                Dim marked = CType(GetType(MapMan).GetField("existingNumbers", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(m), HashSet(Of String))
                Assert.Equal({"007"}, marked)
            End Sub)
    End Sub

    <Fact>
    Public Sub APositionRequestCopiesTheListedTextWhenAllowed()
        Ui.Run(
            Sub(dir)
                Dim m = Open(dir)
                Clipboard.SetText("-")
                ' With CB_AllowGetPos unchecked, a request leaves the preset clipboard unchanged.
                Feed("Alice : 位置情報 熊 007")
                Assert.Equal("-", Clipboard.GetText())
                m.CB_AllowGetPos.Checked = True
                ' Even when allowed, this request from Bob for 002 copies nothing.
                Feed("Bob : 位置情報 熊 002")
                Assert.Equal("-", Clipboard.GetText())
                Feed("Alice : 位置情報 熊 007")
                ' Alice's request for 007 copies the same location text that the Halloween list
                ' shows for that number.
                Assert.Equal("moc_fild12 45, 300", Clipboard.GetText())
            End Sub)
    End Sub

    <Fact>
    Public Sub AClickOnTheCharactersPlaceScalesTheMapAndSavesIt()
        Ui.Run(
            Sub(dir)
                Dim m = Open(dir)
                Feed("Bob(map01) : 120, 90")
                Assert.Equal({"地図上の自キャラ位置を左クリックしてください。"}, Ui.Dialogs(Sub() Ui.Press(m.BTM_ASize)))
                Dim w = CAnalyze.My.MyProject.Forms.Form1.wMap
                ' Clicks a third of the way across and a quarter of the way down the overlay.
                Dim x = w.Width \ 3, y = w.Height \ 4
                Ui.Invoke(w, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
                ' Width scales the character's x by the click's x, and height measures the click
                ' from the bottom edge. For a 120×120 overlay, x is 40 and y is 30, so width is
                ' 120·120/40 = 360 and height is 90·120/(120−30) = 120.
                Assert.Equal({CInt(120 * w.Width / x), CInt(90 * w.Height / (w.Height - y))}, {CInt(m.TB_W.Text), CInt(m.TB_H.Text)})
                Assert.True(m.RB1.Checked)
                ' The new size is saved at once as the file's size record.
                Assert.StartsWith("size," & m.TB_W.Text & "," & m.TB_H.Text & ",", Ui.ReadSjis(dir & "mapinfo/_map01.dat"))
            End Sub)
    End Sub

    <Fact>
    Public Sub TheManagerAddsEditsRefusesDuplicatesDeletesSavesLoadsAndClears()
        Ui.Run(
            Sub(dir)
                Dim m = Open(dir)
                Feed("Bob(map01) : 120, 85")
                ' Cancelling the object dialog still adds the object. New objects are numbered
                ' tmp0, tmp1 at 0,0 with style 2, size 5 and an empty memo.
                Dim cancel As Func(Of Form, DialogResult) = Function(d) DialogResult.Cancel
                Ui.Dialogs(Sub() Ui.Press(m.BTN_new), cancel)
                Ui.Dialogs(Sub() Ui.Press(m.BTN_new), cancel)
                Assert.Equal({"shop,10,20,1,5,店", "tmp0,0,0,2,5,", "tmp1,0,0,2,5,"}, Objects(m))

                SelectObject(m, "tmp0")
                ' Confirming the edit changes the row and rewrites the map file.
                Ui.Dialogs(Sub() Ui.Press(m.BTN_Edit), Edit(50, "メモ", ok:=True))
                Assert.Contains("tmp0,50,0,2,5,メモ", Objects(m))
                Assert.Contains("tmp0,50,0,2,5,メモ", Ui.ReadSjis(dir & "mapinfo/_map01.dat"))
                SelectObject(m, "tmp0")
                ' A cancelled edit keeps the earlier values.
                Ui.Dialogs(Sub() Ui.Press(m.BTN_Edit), Edit(70, "取消", ok:=False))
                Assert.Contains("tmp0,50,0,2,5,メモ", Objects(m))

                SelectObject(m, "tmp1")
                ' Handlers answer the forms in the order they appear: the rename to "shop" is
                ' confirmed, the warning box gets OK, and the edit dialog that opens again is
                ' cancelled. shown(1) is the warning text.
                Dim shown = Ui.Dialogs(Sub() Ui.Press(m.BTN_Edit),
                                       Function(d)
                                           CType(d, SetObjIcon).TB_name.Text = "shop"
                                           Return Ui.Click(CType(d, SetObjIcon).BTN_Ok)
                                       End Function,
                                       Function(d) DialogResult.OK, cancel)
                Assert.Equal("同名のオブジェクトが登録済。名前を変えてください。", shown(1))
                Assert.Contains("tmp1,0,0,2,5,", Objects(m))

                SelectObject(m, "tmp1")
                ' Deletion asks once, and the removed row also disappears from the saved file.
                Assert.Equal({"削除してよいですか？"}, Ui.Dialogs(Sub() Ui.Press(m.BTN_Del)))
                Assert.DoesNotContain("tmp1", Ui.ReadSjis(dir & "mapinfo/_map01.dat"))

                Ui.Press(m.BTN_Save)
                ' Clearing resets the map name to <<不明>> and empties the grid. Loading map01
                ' afterwards brings back the state saved just before.
                Ui.Press(m.BTN_CLR)
                Assert.Equal("<<不明>>", m.TB_MName.Text)
                Assert.Empty(Objects(m))
                m.TB_MName.Text = "map01"
                Ui.Press(m.BTN_Load)
                Assert.Equal({"shop,10,20,1,5,店", "tmp0,50,0,2,5,メモ"}, Objects(m))
            End Sub)
    End Sub

    ''' <summary>
    ''' Returns a handler for the object dialog that sets X and the memo. It then either clicks OK
    ''' or returns Cancel without clicking, so the entered values are dropped.
    ''' </summary>
    Private Shared Function Edit(x As Integer, memo As String, ok As Boolean) As Func(Of Form, DialogResult)
        Return Function(d)
                   Dim e = CType(d, SetObjIcon)
                   e.NumX.Value = x
                   e.TB_Memo.Text = memo
                   Return If(ok, Ui.Click(e.BTN_Ok), DialogResult.Cancel)
               End Function
    End Function

    <Fact>
    Public Sub MemosImportAsMapFilesAndTheOverlayIsPlacedFromTheGameOptions()
        Ui.Run(
            Sub(dir)
                Dim m = Open(dir)
                ' The memo import and the auto-placement below read from folders under game,
                ' beside the chat folder that this label names.
                CAnalyze.My.MyProject.Forms.Form1.LChat.Text = dir & "game\Chat\Chat.txt"
                Directory.CreateDirectory(dir & "game/memo")
                ' Memo lines are tab-separated x, y and name. The line without a name is expected
                ' to be skipped, and the comma in 宿,二階 becomes a full-width comma.
                Ui.WriteSjis(dir & "game/memo/x$$map02.txt", "10" & vbTab & "20" & vbTab & "道具屋" & vbCrLf & "50" & vbTab & "60" & vbCrLf & "30" & vbTab & "40" & vbTab & "宿,二階" & vbCrLf)
                Ui.Press(m.BTN_IMP)
                ' Imported maps get a 500×500 size record, and each object gets style 1, size 5
                ' and an empty memo.
                Assert.Equal("size,500,500,1,1,dummy" & vbCrLf & "道具屋,10,20,1,5," & vbCrLf & "宿，二階,30,40,1,5," & vbCrLf, Ui.ReadSjis(dir & "mapinfo/_map02.dat"))
                m.TB_MName.Text = "map02"
                Ui.Press(m.BTN_Load)
                Assert.Equal({"宿，二階,30,40,1,5,", "道具屋,10,20,1,5,"}, Objects(m))

                Directory.CreateDirectory(dir & "game/savedata")
                Ui.WriteSjis(dir & "game/savedata/OptionInfo.lua", String.Join(vbCrLf,
                    "OptionInfoList[""Window_XPos""] = 100", "OptionInfoList[""Window_YPos""] = 50",
                    "OptionInfoList[""WIDTH""] = 1024", "OptionInfoList[""HEIGHT""] = 768") & vbCrLf)
                Ui.Press(m.BTN_Auto)
                Dim w = CAnalyze.My.MyProject.Forms.Form1.wMap
                ' Given a game window at 100,50 of size 1024×768, the overlay is expected to be
                ' 128 square at 983,92. Its right edge is 1111, which is 13 short of the window's
                ' right edge at 1124.
                Assert.Equal({983, 92, 128, 128}, {w.Left, w.Top, w.Width, w.Height})
            End Sub)
    End Sub

    <Fact>
    Public Sub TheWhereListGivesNaviTextAndObjectsAndTheButtonsMoveAndSizeTheOverlay()
        Ui.Run(
            Sub(dir)
                Dim m = Open(dir)
                Feed("Alice(map01) : 120, 85")
                ' With nothing selected in the where-list, adding an object opens no dialog.
                Assert.Empty(Ui.Dialogs(Sub() Ui.Press(m.TSMI_AddObject)))
                m.LB_WhereList.SelectedIndex = 0
                Ui.Press(m.TSMI_GetNaviText)
                ' Navi text is the map name, x/y and the character name. The second item adds the
                ' "/navi " prefix.
                Assert.Equal("map01 120/85 Alice", Clipboard.GetText())
                Ui.Press(m.TSMI_GetNaviText2)
                Assert.Equal("/navi map01 120/85 Alice", Clipboard.GetText())
                Ui.Dialogs(Sub() Ui.Press(m.TSMI_AddObject), Edit(7, "取消", ok:=False))
                ' The object is added at the listed position even though its dialog was cancelled.
                Assert.Contains("tmp0,120,85,2,5,", Objects(m))

                Dim w = CAnalyze.My.MyProject.Forms.Form1.wMap
                Dim before = {w.Left, w.Top, w.Width, w.Height}
                ' The same arrow buttons are pressed under different radio choices. The net effect
                ' expected is left +10, top −1, width −1 and height +10.
                Ui.Press(m.BTN_HR2)
                m.RB2.Checked = True
                Ui.Press(m.BTN_HR2)
                Ui.Press(m.BTN_VU1)
                m.RB3.Checked = True
                Ui.Press(m.BTN_HL1)
                Ui.Press(m.BTN_VD2)
                Assert.Equal({before(0) + 10, before(1) - 1, before(2) - 1, before(3) + 10}, {w.Left, w.Top, w.Width, w.Height})
                Assert.Equal("X:" & w.Left & vbCrLf & "Y:" & w.Top, m.LB_Pos.Text)
                m.Width = 200
                ' Narrowing the manager leaves the text column at its minimum width.
                Assert.Equal(m.DGV.Columns("text").MinimumWidth, m.DGV.Columns("text").Width)
            End Sub)
    End Sub
End Class
