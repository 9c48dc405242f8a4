''' <summary>
''' The backup through main against the SQL Server stand-in: at the start, its file, keep-count
''' and failures.
''' </summary>
Public Class BackupTests
    <Fact>
    Public Sub TheStartTakesABackupAtOnceWithSavedSettings()
        ' startedMain saves filledMain's settings and shows a fresh main, so the single backup
        ' file must come from the start itself, before any doBU call. filledMain sets no periodic
        ' interval, so the expected 3,600,000 ms (60 * 60 * 1000, one hour) comes from main's own
        ' value after the saved settings are restored.
        Using server As New StandIn, m = server.startedMain()
            Assert.Single(Directory.GetFiles(server.SaveFolder))
            Assert.Equal("ステータス：稼働中", m.la_statas.Text)
            Assert.True(m.bt_stop.Enabled)
            Assert.True(m.tm_teikiBuTimer.Enabled)
            Assert.Equal(60 * 60 * 1000, m.tm_teikiBuTimer.Interval)
        End Using
    End Sub

    <Fact>
    Public Sub ABackupWritesTheDatabaseIntoANewBakFile()
        Using server As New StandIn, m = server.filledMain()
            m.doBU()
            Dim bak = Directory.GetFiles(server.SaveFolder).Single()
            Assert.EndsWith(".bak", bak)
            Assert.Equal(File.ReadAllBytes(server.Database), File.ReadAllBytes(bak))
            Assert.EndsWith("バックアップ完了", m.tb_log.Text)
        End Using
    End Sub

    <Fact>
    Public Sub KeepCountLeavesOnlyTheNewestFiles()
        ' Three old files dated one, two and three days back, plus the new backup, make four
        ' files. With a keep count of 2, delFileTop deletes 4 - 2 = 2 of them, oldest first: old3
        ' and old2. That leaves old1.bak and the new shop_ file, which sort in that order because
        ' "o" comes before "s".
        Using server As New StandIn, m = server.filledMain()
            For day = 1 To 3
                Dim old = Path.Combine(server.SaveFolder, "old" & day & ".bak")
                File.WriteAllText(old, "")
                File.SetLastWriteTime(old, Now.AddDays(-day))
            Next
            ' Ticking the keep option opens a warning, which answerDialogs closes.
            answerDialogs(Sub() m.cb_op_bu.Checked = True)
            m.tb_op_buNum.Text = "2"
            m.doBU()
            Dim kept = Directory.GetFiles(server.SaveFolder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToList()
            Assert.Equal(2, kept.Count)
            Assert.Equal("old1.bak", kept(0))
            Assert.StartsWith("shop_", kept(1))
        End Using
    End Sub

    <Fact>
    Public Sub FailuresAreCountedAndASuccessResetsTheCount()
        Using server As New StandIn, m = server.filledMain()
            m.tb_db_dbName.Text = "nosuchdb"
            m.setDbConString()
            m.doBU()
            Assert.EndsWith("エラー発生　1回目", m.tb_log.Text)
            Assert.Empty(Directory.GetFiles(server.SaveFolder))
            m.tb_db_dbName.Text = "shop"
            m.setDbConString()
            m.doBU()
            Assert.EndsWith("バックアップ完了", m.tb_log.Text)
            m.tb_db_pass.Text = "wrong"
            m.setDbConString()
            m.doBU()
            Assert.EndsWith("エラー発生　1回目", m.tb_log.Text)
            Assert.Single(Directory.GetFiles(server.SaveFolder))
        End Using
    End Sub
End Class
