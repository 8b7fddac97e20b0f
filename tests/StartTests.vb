Public Class StartTests

    <Fact>
    Public Sub StartWritesTheDefaultFiles()
        Ui.Run(
            Sub(dir)
                Dim f = Ui.StartMain()
                For Each name In {"CAnalyze.ini", "itemlist.dat", "btext.dat", "mvplist.dat"}
                    Assert.True(File.Exists(dir & name), name)
                Next
                Assert.Contains("VER_INIT", Ui.ReadSjis(dir & "CAnalyze.ini"))
                Assert.True(Directory.Exists(dir & "history"))
                Assert.True(Directory.Exists(dir & "mapinfo"))
                Assert.True(Directory.Exists(dir & "questcount"))
                Assert.Equal("CAnalyze", f.Text)
                Assert.True(f.wMap.Visible)
            End Sub)
    End Sub
End Class
