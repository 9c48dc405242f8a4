''' <summary>
''' The FTP upload option and the connection test against Debian's pyftpdlib.
''' </summary>
Public Class FtpTests
    ''' <summary>
    ''' Both server modes are covered: the named user over passive transfers, and anonymous login
    ''' over active ones.
    ''' </summary>
    <Theory>
    <InlineData(False, True)>
    <InlineData(True, False)>
    Public Sub TheBackupReplacesTheRemoteFolder(anonymous As Boolean, pasv As Boolean)
        ' older.bak sits in the remote folder up beforehand. Afterwards the folder must hold only
        ' the new file, with the local backup's name and bytes, because uplode_FullPath names the
        ' upload after the local file.
        Using server As New StandIn, ftp As New FtpServer(anonymous), m = server.filledMain()
            Dim remote = Directory.CreateDirectory(Path.Combine(ftp.Root, "up")).FullName
            File.WriteAllText(Path.Combine(remote, "older.bak"), "older")
            ftp.fill(m, pasv)
            m.doBU()
            Dim uploaded = Directory.GetFiles(remote).Single()
            Assert.Equal(Path.GetFileName(Directory.GetFiles(server.SaveFolder).Single()), Path.GetFileName(uploaded))
            Assert.Equal(File.ReadAllBytes(server.Database), File.ReadAllBytes(uploaded))
            ' The FTP line comes before the completion line.
            Dim last = lastLines(m, 2)
            Assert.EndsWith("FTPアップロード完了", last(0))
            Assert.EndsWith("バックアップ完了", last(1))
        End Using
    End Sub

    <Fact>
    Public Sub AnFtpFailureIsLoggedAndTheBackupStillSucceeds()
        ' A wrong FTP password makes only the upload fail; the backup itself is still reported
        ' complete.
        Using server As New StandIn, ftp As New FtpServer(False), m = server.filledMain()
            ftp.fill(m, True)
            m.tb_op_ftp_pass.Text = "wrong"
            m.doBU()
            Dim last = lastLines(m, 2)
            Assert.EndsWith("FTPアップロード失敗", last(0))
            Assert.EndsWith("バックアップ完了", last(1))
            ' The count of failures was not raised: the next failure is the first.
            m.tb_db_dbName.Text = "nosuchdb"
            m.setDbConString()
            m.doBU()
            Assert.EndsWith("エラー発生　1回目", m.tb_log.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TheConnectionTestLogsInAndListsTheFolder()
        Using ftp As New FtpServer(False)
            Assert.True(New Module1.hs_ftp_ins_var("127.0.0.1", "", "bu", "secret", ftp.Port, True, False, 0, True).connect())
            Assert.False(New Module1.hs_ftp_ins_var("127.0.0.1", "", "bu", "wrong", ftp.Port, True, False, 0, True).connect())
        End Using
        ' The port is FTP's 21 by default; a port that is no number is a failure, not an exception.
        File.Delete("settingData")
        ' Deleting settingData first means main starts from its own defaults rather than a saved
        ' port.
        Using m As New main
            Assert.Equal("21", m.tb_op_ftp_port.Text)
            answerDialogs(AddressOf m.Show)
            m.tb_op_ftp_port.Text = ""
            ' An empty port is answered with exactly one warning dialog; no exception escapes the
            ' click.
            Assert.Equal({"warning"}, answerDialogs(AddressOf m.bt_op_ftp_test.PerformClick))
        End Using
    End Sub
End Class
