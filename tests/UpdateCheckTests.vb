Imports CAnalyze

''' <summary>
''' バージョン確認 against the stand-in update server, reached as the process's proxy.
''' </summary>
Public Class UpdateCheckTests

    ''' <summary>
    ''' Files come as name/content pairs, so an odd count fails on the last index. They are written
    ''' in Shift_JIS under the folder that Serve publishes.
    ''' </summary>
    Private Shared Sub Publish(dir As String, ParamArray files() As String)
        Directory.CreateDirectory(dir & "server/RO/canalyze")
        For i = 0 To files.Length - 1 Step 2
            Ui.WriteSjis(dir & "server/RO/canalyze/" & files(i), files(i + 1))
        Next
    End Sub

    ''' <summary>
    ''' Pressing disables the button for the whole check. Pumping until it comes back lets the
    ''' awaited downloads finish, and the dialogs are closed with OK.
    ''' </summary>
    Private Shared Function Check(f As Form1) As List(Of String)
        Return Ui.Dialogs(
            Sub()
                Ui.Press(f.BTN_VerCheck)
                Assert.False(f.BTN_VerCheck.Enabled)
                Ui.WaitFor(Function() f.BTN_VerCheck.Enabled)
            End Sub)
    End Function

    <Fact>
    Public Sub NewerItemQuestAndMvpListsAreTakenThenNothingIsNewer()
        Ui.Run(
            Sub(dir)
                ' Every version file is newer, so the app, item, quest and MVP lists are all
                ' fetched in one check.
                Publish(dir,
                    "appver.txt", "#appver=1001",
                    "ver_item.txt", "VER_ITEM=2",
                    "itemlist.txt", "#itemlist=2" & vbCrLf & "12345,新アイテム,100,5,," & vbCrLf & "501,赤ポーション,63,,回復," & vbCrLf,
                    "ver_bottom.txt", "VER_BOTTOM=1",
                    "questlist_ver.txt", "#questlistver=2",
                    "questlist.txt", "#questlist=2" & vbCrLf & "新クエスト,0,1,新クエスト表示,,1," & vbCrLf,
                    "mvplist_ver.txt", "#mvplistver=3",
                    "mvplist.txt", "#mvplist=3" & vbCrLf & "new_map = 新MVP" & vbCrLf)
                Ui.Serve(dir & "server",
                    Sub(url)
                        Dim f = Ui.StartMain()
                        Assert.Equal({"更新終了しました。再起動してください。"}, Check(f))
                        Assert.Equal("新Versionアプリ あり：Ver1001", f.LBL_ExistNewver.Text)
                        Assert.Contains("12345,新アイテム,100,5,,", Ui.ReadSjis(dir & "itemlist.dat"))
                        ' The published row has an empty fourth field, and the expected file fills
                        ' it with 7, the weight 赤ポーション already had locally.
                        Assert.Contains("501,赤ポーション,63,7,回復,", Ui.ReadSjis(dir & "itemlist.dat"))
                        ' The running window's lookup already returns the updated figure, without
                        ' a restart.
                        Assert.Equal("38", f.RoItems.GetSelCostbyName("赤ポーション"))
                        Assert.Contains("新クエスト,0,1,新クエスト表示,,1,", Ui.ReadSjis(dir & "questlist.dat"))
                        Assert.Contains("new_map = 新MVP", Ui.ReadSjis(dir & "mvplist.dat"))
                        ' The local MVP entries survive the merge next to the new one.
                        Assert.Contains("prt_maze03 = バフォメット", Ui.ReadSjis(dir & "mvplist.dat"))
                        Dim ini = Ui.ReadSjis(dir & "CAnalyze.ini")
                        ' The ini records each taken version, and this is what makes the second
                        ' check find nothing newer.
                        Assert.Contains("VER_ITEM = 2", ini)
                        Assert.Contains("VER_BOTTOM = 1", ini)
                        Assert.Contains("VER_QUESTLIST = 2", ini)
                        Assert.Contains("VER_MVPLIST = 3", ini)

                        Assert.Equal({"最新バージョンです。"}, Check(f))
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub ANewerSuffixListLandsInBtextDatAndEndsTheCheck()
        Ui.Run(
            Sub(dir)
                ' Only the suffix list is newer here. The quest version is also newer, but the ini
                ' below stays at 1, because the check ends after btext.
                Publish(dir,
                    "appver.txt", "#appver=1000",
                    "ver_item.txt", "VER_ITEM=1",
                    "ver_bottom.txt", "VER_BOTTOM=2",
                    "btext.txt", "#btext=2" & vbCrLf & "ハイ" & vbCrLf & "シャープ" & vbCrLf,
                    "questlist_ver.txt", "#questlistver=2")
                Ui.Serve(dir & "server",
                    Sub(url)
                        Dim f = Ui.StartMain()
                        Assert.Equal({"更新終了しました。再起動してください。"}, Check(f))
                        ' New suffixes are appended after the local ones, and シャープ, already
                        ' present, is not added twice.
                        Assert.Equal("シャープ" & vbCrLf & "強固な" & vbCrLf & "オブアビリティ" & vbCrLf & "ハイ" & vbCrLf, Ui.ReadSjis(dir & "btext.dat"))
                        Dim ini = Ui.ReadSjis(dir & "CAnalyze.ini")
                        Assert.Contains("VER_BOTTOM = 2", ini)
                        Assert.Contains("VER_QUESTLIST = 1", ini)
                    End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub WithoutAServerTheCheckFailsAndTheButtonComesBack()
        Ui.Run(
            Sub(dir)
                ' The server stops at once while http_proxy still points at its port, so every
                ' request fails.
                Ui.Serve(dir & "server", Sub(url) Return)
                Dim f = Ui.StartMain()
                ' Check itself asserts that the button is enabled again after the failure.
                Assert.Equal({"更新失敗。"}, Check(f))
            End Sub)
    End Sub
End Class
