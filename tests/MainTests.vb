''' <summary>
''' The jobs of main that need no server: saved settings, validation, keep-newest-N, the
''' authentication choice, pause and the trial limit.
''' </summary>
Public Class MainTests
    <Fact>
    Public Sub SettingsSavedOnCloseAreRestoredAtTheNextStart()
        ' The settings file is deleted first, so every restored value is one this test set before
        ' closing.
        File.Delete("settingData")
        Using closed As New main
            answerDialogs(AddressOf closed.Show)
            closed.rb_db_auth_sql.Checked = True
            closed.tb_db_serverName.Text = "db1,1433"
            closed.rb_bu_sitei.Checked = True
            closed.nm_bu_siteiTime.Value = 5
            closed.cb_op_ftp_pasv.Checked = True
            closed.Close()
        End Using
        Assert.DoesNotContain("起動開始", File.ReadAllText("settingData"))
        Using restored As New main
            restored.getData()
            ' Each radio button is stored as its own True or False, so restoring SQL
            ' authentication also leaves Windows authentication unchecked.
            Assert.True(restored.rb_db_auth_sql.Checked)
            Assert.False(restored.rb_db_auth_win.Checked)
            Assert.Equal("db1,1433", restored.tb_db_serverName.Text)
            Assert.True(restored.rb_bu_sitei.Checked)
            ' NumericUpDown values go through CDec on restore, hence the Decimal 5D.
            Assert.Equal(5D, restored.nm_bu_siteiTime.Value)
            Assert.True(restored.cb_op_ftp_pasv.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub isBuStartRefusesAMissingFieldAndABadIntervalOrKeepCount()
        Using server As New StandIn, m = server.filledMain()
            Assert.True(m.isBuStart())
            ' The timer's interval in milliseconds must be positive and fit in an Integer.
            m.tb_bu_teikiMin.Text = "0"
            Assert.False(m.isBuStart())
            ' 43200 minutes is 43200 * 60000 = 2,592,000,000 ms, above Integer.MaxValue
            ' (2,147,483,647), so it is refused. 0 gives 0 ms, which is refused for not being
            ' positive.
            m.tb_bu_teikiMin.Text = "43200"
            Assert.False(m.isBuStart())
            m.tb_bu_teikiMin.Text = "60"
            ' An empty password blocks the start under SQL authentication but not under Windows
            ' authentication, where the test expects no id or password to be needed.
            m.tb_db_pass.Text = ""
            Assert.False(m.isBuStart())
            m.rb_db_auth_win.Checked = True
            Assert.True(m.isBuStart())
            Assert.Equal({"warning"}, answerDialogs(Sub() m.cb_op_bu.Checked = True))
            ' The keep count must be a positive whole number: 0 and a non-number are refused, 2 is
            ' accepted.
            m.tb_op_buNum.Text = "0"
            Assert.False(m.isBuStart())
            m.tb_op_buNum.Text = "x"
            Assert.False(m.isBuStart())
            m.tb_op_buNum.Text = "2"
            Assert.True(m.isBuStart())
        End Using
    End Sub

    <Fact>
    Public Sub delFileTopKeepsTheNewestFiles()
        Dim folder = newFolder()
        ' a is the newest and e the oldest, so the names sort against the dates.
        For day = 1 To 5
            ' Chr(97) is "a", so day 1 gives a.bak and day 5 gives e.bak.
            Dim name = Path.Combine(folder, Chr(96 + day) & ".bak")
            File.WriteAllText(name, "")
            File.SetLastWriteTime(name, Now.AddDays(-day))
        Next
        ' Sorted oldest first, the files run e, d, c, b, a. The loop deletes indices 0 to 5 - 2 -
        ' 1 = 2, that is e, d and c.
        Module1.hs_file.delFileTop(folder, 2)
        Assert.Equal({"a.bak", "b.bak"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f))
    End Sub

    <Fact>
    Public Sub TheAuthenticationChoiceEnablesIdAndPassword()
        Using m As New main
            ' The SQL choice enables both id and password; the Windows choice disables both.
            m.rb_db_auth_sql.Checked = True
            Assert.True(m.tb_db_id.Enabled AndAlso m.tb_db_pass.Enabled)
            m.rb_db_auth_win.Checked = True
            Assert.False(m.tb_db_id.Enabled OrElse m.tb_db_pass.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub PauseStopsTheTimersAndUnlocksTheSettings()
        ' While backups run, GroupBox8 is locked. Stop must unlock groups 4, 5 and 8, halt both
        ' timers and disable itself.
        Using server As New StandIn, m = server.startedMain()
            Assert.False(m.GroupBox8.Enabled)
            m.bt_stop.PerformClick()
            Assert.False(m.tm_teikiBuTimer.Enabled OrElse m.tm_siteibuTimer.Enabled)
            Assert.True(m.GroupBox4.Enabled AndAlso m.GroupBox5.Enabled AndAlso m.GroupBox8.Enabled)
            Assert.False(m.bt_stop.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TheFourthBackupOfALaunchAsksForTheLicenceAndStopsAfterTrial()
        ' Both timers are enabled at an hour's interval, so neither fires while the test runs.
        ' Four doBU calls must bring the licence dialog exactly once. Once it is answered with 試用
        ' (bt_test), the log ends with the end-of-processing message and both timers are stopped.
        Using m As New main
            m.tm_teikiBuTimer.Interval = 3600000
            m.tm_teikiBuTimer.Enabled = True
            m.tm_siteibuTimer.Interval = 3600000
            m.tm_siteibuTimer.Enabled = True
            Assert.Equal({"f_auth"}, answerDialogs(Sub()
                                                       For run = 1 To 4
                                                           m.doBU()
                                                       Next
                                                   End Sub))
            Assert.EndsWith("未認証の為、全バックアップ処理を終了します。", m.tb_log.Text)
            Assert.False(m.tm_teikiBuTimer.Enabled OrElse m.tm_siteibuTimer.Enabled)
        End Using
    End Sub
End Class
