Imports CAnalyze

''' <summary>
''' The item table: ItemMan as Form1 opens it in debug mode; the item site's pages come
''' from the stand-in server.
''' </summary>
Public Class ItemManTests

    ''' <summary>
    ''' The debug argument makes Form1's CheckBox1 available, and checking it opens ItemMan. The
    ''' startup message that debug raises is collected here and not checked.
    ''' </summary>
    Private Shared Function Open() As ItemMan
        Dim f As Form1 = Nothing
        Ui.Dialogs(Sub() f = Ui.StartMain("debug"))
        f.CheckBox1.Checked = True
        Return Ui.Win(Of ItemMan)()
    End Function

    ''' <summary>
    ''' Reached through the default Form1 instance: the same cItem the grid binds to, so rows
    ''' written here show in ItemMan and in the saved files.
    ''' </summary>
    Private Shared Function Items() As cItem
        Return CAnalyze.My.MyProject.Forms.Form1.RoItems
    End Function

    ''' <summary>
    ''' Sets the ID that the next fetched page is taken for, as the scan's checkbox does.
    ''' </summary>
    Private Shared Sub SetCurrentId(im As ItemMan, id As String)
        im.TB_TID.Text = id
        ' Checking hands TB_TID to the scan, and unchecking at once leaves no scan running. Only
        ' the page fetched by hand is then stored under that ID.
        im.CheckBox1.Checked = True
        im.CheckBox1.Checked = False
    End Sub

    ''' <summary>
    ''' The default list holds 909 with cost 6 and weight 1. Saved lines run id, name, cost, weight,
    ''' text, so after the text is set the file holds '909,ゼロピー,6,1,素材,'. itemlist.dat is Shift-JIS
    ''' (code page 932). Load rereads it, so a line appended by hand, 999 with cost 40 and weight 3,
    ''' becomes a known item.
    ''' </summary>
    <Fact>
    Public Sub TheGridShowsTheItemsWhichSaveLoadAndGiveTheCostById()
        Ui.Run(
            Sub(dir)
                Dim im = Open()
                Assert.Same(Items(), im.TDGV1.DataSource)
                im.TBtarget.Text = "909"
                Ui.Press(im.BTN_search)
                Assert.Equal("6", im.TB_rslt.Text)
                Items().setTexttoId("909", "素材")
                Ui.Press(im.BTN_save)
                Assert.Contains("909,ゼロピー,6,1,素材,", Ui.ReadSjis(dir & "itemlist.dat"))
                File.AppendAllText(dir & "itemlist.dat", "999,テスト品,40,3,," & vbCrLf, Text.Encoding.GetEncoding(932))
                Ui.Press(im.BTN_LOAD)
                Assert.Equal("テスト品", Items().GetName("999"))
            End Sub)
    End Sub

    ''' <summary>
    ''' The name comes from the conent-ttl heading and the weight from the font after 重量. The price
    ''' is doubled: '1,250 z' becomes 2500. A title starting with [衣装] stores weight and cost as 0,
    ''' even though the page gives 10 and 500 z. Each stored page moves TB_TID to the next ID, which
    ''' the waits watch for. An empty URL instead writes 例外発生! into TB_Roween.
    ''' </summary>
    <Fact>
    Public Sub AFetchedItemPageSetsNameWeightAndDoubledPrice()
        Ui.Run(
            Sub(dir)
                Directory.CreateDirectory(dir & "server/item")
                File.WriteAllText(dir & "server/item/1101.html", "<h1 class=""conent-ttl"">ソード [4]</h1><td>重量 : <font color=""#777777"">80</font></td><td>OC&nbsp;&nbsp;Lv.0</td><td class=""rgt stg"">1,250 z</td>")
                File.WriteAllText(dir & "server/item/1102.html", "<h1 class=""conent-ttl"">[衣装] 帽子</h1><td>重量 : <font color=""#777777"">10</font></td><td>OC&nbsp;&nbsp;Lv.0</td><td class=""rgt stg"">500 z</td>")
                Ui.Serve(dir & "server",
                    Sub(url)
                        Dim im = Open()
                        SetCurrentId(im, "1101")
                        im.TB_URL.Text = url & "item/1101.html"
                        Ui.Press(im.BTN_Connect)
                        Ui.WaitFor(Function() im.TB_TID.Text = "1102")
                        Assert.Equal({"ソード [4]", "80", "2500"}, {Items().GetName("1101"), Items().GetWeight("1101"), Items().GetCost("1101")})
                        im.TB_URL.Text = url & "item/1102.html"
                        Ui.Press(im.BTN_Connect)
                        Ui.WaitFor(Function() im.TB_TID.Text = "1103")
                        Assert.Equal({"[衣装] 帽子", "0", "0"}, {Items().GetName("1102"), Items().GetWeight("1102"), Items().GetCost("1102")})
                        im.TB_URL.Text = ""
                        Ui.Press(im.BTN_Connect)
                        Assert.Contains("例外発生!", im.TB_Roween.Text)
                    End Sub)
            End Sub)
    End Sub

    ''' <summary>
    ''' The list page links five IDs. 501 is known and keeps its name. 2302, 2303, 25001 and 25002,
    ''' from both link forms, are added with the ID as their name, as the '25002,25002,' line in
    ''' itemlist.dat shows. The weight scan then puts each new item's page into TB_URL in that
    ''' order, and never 501. Every one of them gets 404, so the names stay as added, and the scan
    ''' ends with the single message End.
    ''' </summary>
    <Fact>
    Public Sub AnItemListPageAddsOnlyTheUnknownIdsThenTheWeightScanAsksForEachOfThem()
        Ui.Run(
            Sub(dir)
                Directory.CreateDirectory(dir & "server")
                File.WriteAllText(dir & "server/list.html",
                    "<a href=""https://rotool.gungho.jp/item/501"">赤ポーション</a>" &
                    "<a href=""https://rotool.gungho.jp/item/2302"">新品</a><a href=""https://rotool.gungho.jp/item/2303"">新品</a>" &
                    "<a href=""https://rotool.gungho.jp/monster/item.php?item=25001"">別品</a><a href=""https://rotool.gungho.jp/monster/item.php?item=25002"">別品</a>")
                Ui.Serve(dir & "server",
                    Sub(url)
                        ' The scan asks the site over https: through the stand-in, which answers 404 (Not Found).
                        Environment.SetEnvironmentVariable("https_proxy", Environment.GetEnvironmentVariable("http_proxy"))
                        Try
                            Dim im = Open()
                            Dim asked As New List(Of String)
                            ' Records the last path segment of every item-page URL put into
                            ' TB_URL, which is the ID that the scan asks for.
                            AddHandler im.TB_URL.TextChanged, Sub() If im.TB_URL.Text.StartsWith("https://rotool.gungho.jp/item/") Then asked.Add(im.TB_URL.Text.Split("/"c).Last())
                            im.TB_URL.Text = url & "list.html"
                            Dim shown = Ui.Dialogs(
                                Sub()
                                    Ui.Press(im.Button2)
                                    ' Waits until 2302 has a name and CheckBox1 is clear again,
                                    ' which shows the scan has stopped.
                                    Ui.WaitFor(Function() Items().GetName("2302") <> "" AndAlso Not im.CheckBox1.Checked, 40)
                                End Sub)
                            Assert.Equal({"End."}, shown)
                            Assert.Equal({"2302", "2303", "25001", "25002"}, asked)
                            Assert.Equal({"赤ポーション", "2303", "25001"}, {Items().GetName("501"), Items().GetName("2303"), Items().GetName("25001")})
                            Assert.Contains("25002,25002,", Ui.ReadSjis(dir & "itemlist.dat"))
                            ' With the history box, the history page is asked first and the scan waits for it.
                            For Each id In {"2302", "2303", "25001", "25002"}
                                Items().setWeighttoId(id, "1")
                            Next
                            ' Button1 itself raises no message. The scan that follows shows as
                            ' exactly two CheckedChanged events of CheckBox1, on then off, and
                            ' ends with End.
                            im.CB_hist.Checked = True
                            Dim toggles As Integer = 0
                            AddHandler im.CheckBox1.CheckedChanged, Sub() toggles += 1
                            Assert.Empty(Ui.Dialogs(Sub() Ui.Press(im.Button1)))
                            Assert.Equal({"End."}, Ui.Dialogs(Sub() Ui.WaitFor(Function() toggles = 2)))
                        Finally
                            ' Cleared in Finally so the https proxy setting does not carry into
                            ' later tests, even when an assertion fails.
                            Environment.SetEnvironmentVariable("https_proxy", Nothing)
                        End Try
                    End Sub)
            End Sub)
    End Sub

    ''' <summary>
    ''' 600 gets 404 and is not added, and the scan moves on to 601. The page written into TB_Roween
    ''' gives 601 its name and weight. 602 is skipped because it is already known, and reaching the
    ''' end ID 603 shows End.
    ''' </summary>
    <Fact>
    Public Sub TheIdScanAddsFoundItemsSkipsKnownOnesAndStopsAtTheEndId()
        Ui.Run(
            Sub(dir)
                Ui.Serve(dir & "server",
                    Sub(url)
                        ' The scan asks the site over https: through the stand-in, which answers 404 (Not Found).
                        Environment.SetEnvironmentVariable("https_proxy", Environment.GetEnvironmentVariable("http_proxy"))
                        Try
                            Dim im = Open()
                            Items().SetRow("602", "既知", "", "1", "")
                            im.TB_StartID.Text = "600"
                            im.TB_EndID.Text = "603"
                            Ui.Press(im.BTN_StartIDScan)
                            Ui.WaitFor(Function() im.TB_TID.Text = "601")
                            ' Stops further timed requests, so the next page is only the one
                            ' written into TB_Roween below.
                            im.Timer1.Enabled = False
                            Assert.Null(Items().Rows.Find("600"))
                            Dim shown = Ui.Dialogs(Sub() im.TB_Roween.Text = "<h1 class=""conent-ttl"">新剣</h1>重量 : <font color=""#777777"">120</font>")
                            Assert.Equal({"End."}, shown)
                            Assert.Equal({"新剣", "120"}, {Items().GetName("601"), Items().GetWeight("601")})
                            Assert.Equal("603", im.TB_TID.Text)
                        Finally
                            Environment.SetEnvironmentVariable("https_proxy", Nothing)
                        End Try
                    End Sub)
            End Sub)
    End Sub

    ''' <summary>
    ''' Sixty-one rows, 3000 to 3060, are added so the grid has to scroll. Jump makes 3050 the first
    ''' displayed row.
    ''' </summary>
    <Fact>
    Public Sub JumpScrollsToTheIdAndForcedSettingChangesTheMatchingNames()
        Ui.Run(
            Sub(dir)
                Dim im = Open()
                For id = 3000 To 3060
                    Items().SetRow(id.ToString(), "詰め物" & id, "2", "1", "")
                Next
                im.TBtarget.Text = "3050"
                Ui.Press(im.BTN_Jump)
                Assert.Equal("3050", Convert.ToString(im.TDGV1.Rows(im.TDGV1.FirstDisplayedScrollingRowIndex).Cells("id").Value))

                im.TB_F_Weight.Text = "99"
                im.TB_F_VAL.Text = "10"
                im.TB_F_OCVAL.Text = "12"
                ' With TB_TargetItem empty, force-set changes nothing, so 501 keeps weight 7. With
                ' ポーション it writes weight, sale and OC10 to the matching items, 501 to 503 here,
                ' and leaves 909 at weight 1.
                Ui.Press(im.BTN_FORCESET)
                Assert.Equal("7", Items().GetWeight("501"))
                im.TB_TargetItem.Text = "ポーション"
                Ui.Press(im.BTN_FORCESET)
                For Each id In {"501", "502", "503"}
                    Dim r = Items().Rows.Find(id)
                    Assert.Equal({"99", "10", "12"}, {r("weight"), r("sale"), r("OC10")})
                Next
                Assert.Equal("1", Items().GetWeight("909"))
            End Sub)
    End Sub

    ''' <summary>
    ''' The date number is today's date as yyyyMMdd plus '00'. itemlist.txt starts with '#itemlist='
    ''' and that number, followed by lines in the itemlist.dat format. ver_item.txt holds nothing
    ''' but 'VER_ITEM=' and the number.
    ''' </summary>
    <Fact>
    Public Sub TheServerItemListCarriesTheDateNumberAsItsVersion()
        Ui.Run(
            Sub(dir)
                Dim im = Open()
                Ui.Press(im.BTN_CreateDateNumber)
                Dim v = Date.Now.ToString("yyyyMMdd") & "00"
                Assert.Equal(v, im.TB_Gen.Text)
                Ui.Press(im.BTN_itemlist)
                Dim list = Ui.ReadSjis(dir & "itemlist.txt")
                Assert.StartsWith("#itemlist=" & v & vbCrLf, list)
                Assert.Contains("501,赤ポーション,50,7,,", list)
                Assert.Equal("VER_ITEM=" & v, Ui.ReadSjis(dir & "ver_item.txt"))
            End Sub)
    End Sub

    ''' <summary>
    ''' Folded, the panel is its title button's height plus 2 and Opened is False. Unfolding brings
    ''' TAcPanel4 back to its body height, 148.
    ''' </summary>
    <Fact>
    Public Sub ATitleButtonFoldsItsPanelAndUnfoldsItToBodyHeight()
        Ui.Run(
            Sub(dir)
                Dim p = Open().TAcPanel4
                Ui.Press(p.BTN_Title)
                Assert.False(p.Opened)
                Assert.Equal(p.BTN_Title.Height + 2, p.Height)
                Ui.Press(p.BTN_Title)
                Assert.Equal(148, p.Height)
            End Sub)
    End Sub
End Class
