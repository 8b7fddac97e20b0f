Imports CAnalyze

''' <summary>
''' The grids' keys, on the MVP table of 討伐確認 as Form1 opens it.
''' </summary>
Public Class GridTests

    ''' <summary>
    ''' Opens 討伐確認 through Form1's checkbox and switches to TabPage3, where the map-to-MVP grid is.
    ''' The default table puts バフォメット in the second column of row 0.
    ''' </summary>
    Private Shared Function MvpGrid() As TDataGridView
        Dim f = Ui.StartMain()
        f.CB_KCount.Checked = True
        Dim kc = Ui.Win(Of KillCount)()
        kc.TABC_killcount.SelectedTab = kc.TabPage3
        Return kc.TDGV_MapvsMvp
    End Function

    ''' <summary>
    ''' With one current cell, Ctrl+C copies its value and Ctrl+V writes it into the current cell.
    ''' Delete empties only that cell. With no current cell, Delete and Ctrl+C must still run
    ''' without an exception.
    ''' </summary>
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
                Ui.Key(g, Keys.Control Or Keys.C)
                Assert.Equal("バフォメット", Clipboard.GetText())
                g.CurrentCell = Nothing
                Ui.Key(g, Keys.Delete)
                Ui.Key(g, Keys.Control Or Keys.C)
            End Sub)
    End Sub

    ''' <summary>
    ''' When a whole row is selected, copy and paste carry every column and no dialog appears.
    ''' Clipboard text is split as CSV and must hold as many fields as the grid has columns, three
    ''' here. So 'a,b' is refused with its field count, and the row stays as it was.
    ''' </summary>
    <Fact>
    Public Sub ACopiedRowPastesIntoAnotherRowAndOtherCsvMustHaveTheGridsFieldCount()
        Ui.Run(
            Sub(dir)
                Dim g = MvpGrid()
                g.Rows(0).Cells(2).Value = "メモ"
                g.ClearSelection()
                g.Rows(0).Selected = True
                Ui.Key(g, Keys.Control Or Keys.C)
                g.ClearSelection()
                g.Rows(1).Selected = True
                Assert.Empty(Ui.Dialogs(Sub() Ui.Key(g, Keys.Control Or Keys.V)))
                Assert.Equal({"moc_pryd06", "バフォメット", "メモ"}, {g.Rows(1).Cells(0).Value, g.Rows(1).Cells(1).Value, g.Rows(1).Cells(2).Value})
                ' A CSV line ending in CRLF pastes into the selected row and puts メモ2 in its third
                ' column.
                Clipboard.SetText("prt_maze03,バフォメット,メモ2" & vbCrLf)
                Ui.Key(g, Keys.Control Or Keys.V)
                Assert.Equal("メモ2", g.Rows(1).Cells(2).Value)
                Clipboard.SetText("a,b")
                Assert.Equal({"Not match CSVcount(2)."}, Ui.Dialogs(Sub() Ui.Key(g, Keys.Control Or Keys.V)))
                Assert.Equal("バフォメット", g.Rows(1).Cells(1).Value)
            End Sub)
    End Sub

    ''' <summary>
    ''' MapMan's grid is read-only, so Delete keeps the value. The 10 comes from Alice's later
    ''' coordinate line.
    ''' </summary>
    <Fact>
    Public Sub DeleteLeavesTheReadOnlyMapGridAlone()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                f.LB_Charname.Items.Add(New CharacterInfo("Alice"))
                f.CB_Map.Checked = True
                f.wMap.setData(Ui.Chat("Alice(map01) : 1, 2", "Bob : hi", "Alice : 10, 20"))
                Dim g = Ui.Win(Of MapMan)().DGV
                g.CurrentCell = g.Rows(0).Cells(1)
                Ui.Key(g, Keys.Delete)
                Assert.Equal("10", Convert.ToString(g.Rows(0).Cells(1).Value))
            End Sub)
    End Sub
End Class
