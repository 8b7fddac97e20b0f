Imports CAnalyze

''' <summary>
''' 罠判定: CALFO as Form1 opens it with traplist.txt, fed through Form1.Readbuf.
''' </summary>
Public Class CalfoTests

    <Fact>
    Public Sub LinesHoldingATrapKeyAreListedWithItsValue()
        Ui.Run(
            Sub(dir)
                Ui.WriteSjis(dir & "traplist.txt", "# 罠" & vbCrLf & "ワナ = 罠です" & vbCrLf & "Trap = 危険" & vbCrLf)
                Dim f = Ui.StartMain()
                f.CB_CALFO.Checked = True
                Dim c = Ui.Win(Of CALFO)()
                Dim t = Ui.Chat("床にワナがある", "何もない", "Trap here")
                ' Of the three chat lines, the two holding a key are listed, each behind its key's
                ' value. The '#' line of traplist.txt adds no trap.
                c.execUpdate(t)
                Assert.Equal({"[罠です] 床にワナがある", "[危険] Trap here"}, c.LB_Trap.Items.Cast(Of String))
                ' Readbuf changes but the timestamp t is reused, so execUpdate does nothing and
                ' both entries stay.
                f.Readbuf.Text = "ワナ"
                c.execUpdate(t)
                Assert.Equal(2, c.LB_Trap.Items.Count)

                ' Closing unchecks CB_CALFO. The reopened window, given a later time, scans only
                ' the new buffer.
                c.Close()
                Assert.False(f.CB_CALFO.Checked)
                f.CB_CALFO.Checked = True
                c = Ui.Win(Of CALFO)()
                c.execUpdate(Ui.Later())
                Assert.Equal({"[罠です] ワナ"}, c.LB_Trap.Items.Cast(Of String))
            End Sub)
    End Sub
End Class
