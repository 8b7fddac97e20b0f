Imports CAnalyze

''' <summary>
''' The grids' keys (job 17), on the MVP table of 討伐確認 as Form1 opens it.
''' </summary>
Public Class GridTests

    Private Shared Function MvpGrid() As TDataGridView
        Dim f = Ui.StartMain()
        f.CB_KCount.Checked = True
        Dim kc = Ui.Win(Of KillCount)()
        kc.TABC_killcount.SelectedTab = kc.TabPage3
        Return kc.TDGV_MapvsMvp
    End Function

    <Fact>
    Public Sub DeleteClearsTheCurrentCellAndCtrlCCtrlVCopyACell()
        Ui.Run(
            Sub(dir)
                Dim g = MvpGrid()
                g.CurrentCell = g.Rows(0).Cells(1)
                Ui.Key(g, Keys.Control Or Keys.C)
                g.CurrentCell = g.Rows(1).Cells(1)
                Ui.Key(g, Keys.Control Or Keys.V)
                Assert.Equal("バフォメット", g.Rows(1).Cells(1).Value)
                Ui.Key(g, Keys.Delete)
                Assert.Equal("", g.Rows(1).Cells(1).Value)
                Assert.Equal("バフォメット", g.Rows(0).Cells(1).Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub WholeRowsCopyAndPasteAsCsvOfTheGridsFieldCount()
        Ui.Run(
            Sub(dir)
                Dim g = MvpGrid()
                g.ClearSelection()
                g.Rows(0).Selected = True
                Ui.Key(g, Keys.Control Or Keys.C)
                Assert.Contains("prt_maze03,バフォメット,", Clipboard.GetText())
                Clipboard.SetText("gef_dun02,ドッペルゲンガー,メモ")
                g.ClearSelection()
                g.Rows(1).Selected = True
                Ui.Key(g, Keys.Control Or Keys.V)
                Assert.Equal({"moc_pryd06", "ドッペルゲンガー", "メモ"}, {g.Rows(1).Cells(0).Value, g.Rows(1).Cells(1).Value, g.Rows(1).Cells(2).Value})
                Clipboard.SetText("a,b")
                Assert.Equal({"Not match CSVcount(2)."}, Ui.Dialogs(Sub() Ui.Key(g, Keys.Control Or Keys.V)))
                Assert.Equal("ドッペルゲンガー", g.Rows(1).Cells(1).Value)
            End Sub)
    End Sub
End Class
