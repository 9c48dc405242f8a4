' Runs scheduled SQL Server database backups from a Windows form. On load it restores the settings
' through getData, checks them with isBuStart and builds the connection string, then runs one
' backup at once. After that it either repeats every N minutes or polls each minute for a chosen
' hour. Each backup run (doBU) can prune older files in the backup folder, can clear a remote FTP
' directory and upload the new file there, and logs each step into tb_log. _falseCount and
' _isHourCheck carry state between timer ticks, and _islode mutes the option warnings while Load
' fills the controls.
Imports System.Data.SqlClient

Public Class main
    ''' <summary>
    ''' Built with a settingData path under the current directory and this form; getData and setData
    ''' only delegate to it.
    ''' </summary>
    Private _screenShot As New Module1.hs_screenShot(System.IO.Directory.GetCurrentDirectory & "\settingData", Me)
    Private _dbConString As String
    ''' <summary>
    ''' Counts consecutive failed backup runs; a successful run resets it to 0.
    ''' </summary>
    Private _falseCount As Integer = 0
    ''' <summary>
    ''' True only while main_Load runs, so the CheckedChanged handlers skip their warning boxes
    ''' while restored settings toggle the checkboxes.
    ''' </summary>
    Private _islode As Boolean = False

    ''' <summary>
    ''' Returns True only when every field needed by the chosen auth mode, schedule and enabled
    ''' options is filled, and stops at the first one that fails. Windows auth needs only the
    ''' database and server names; SQL auth also needs the id and password.
    ''' </summary>
    Public Function isBuStart() As Boolean
        If rb_db_auth_win.Checked = True Then
            If tb_db_dbName.Text = "" Then
                Return False
            End If
            If tb_db_serverName.Text = "" Then
                Return False
            End If
        Else
            If tb_db_dbName.Text = "" Then
                Return False
            End If
            If tb_db_id.Text = "" Then
                Return False
            End If
            If tb_db_pass.Text = "" Then
                Return False
            End If
            If tb_db_serverName.Text = "" Then
                Return False
            End If
        End If

        Select Case True
            Case rb_bu_teiki.Checked
                ' This must come before the range test, because that test converts the text to a
                ' number implicitly and would throw on non-numeric input.
                If IsNumeric(tb_bu_teikiMin.Text) = False Then
                    Return False
                End If
                ' The timer takes the interval in milliseconds as a positive Integer, so 0 or less
                ' and more than 35,791 minutes are refused.
                If tb_bu_teikiMin.Text < 1 OrElse Integer.MaxValue \ 60000 < tb_bu_teikiMin.Text Then
                    Return False
                End If
            ' Hour mode needs no text check, since the hour comes from the nm_bu_siteiTime numeric
            ' control.
            Case rb_bu_sitei.Checked
        End Select

        If tb_bu_hozonDir.Text = "" Then
            Return False
        End If

        If cb_op_bu.Checked = True Then
            If IsNumeric(tb_op_buNum.Text) = False Then
                Return False
            End If
            ' The implicit conversion makes "0" fail here, so the pruning count can't be zero.
            If tb_op_buNum.Text = 0 Then
                Return False
            End If
        End If

        If cb_op_ftp.Checked = True Then
            If tb_op_ftp_addres.Text = "" Then
                Return False
            End If
            If tb_op_ftp_id.Text = "" Then
                Return False
            End If
            If tb_op_ftp_pass.Text = "" Then
                Return False
            End If
            ' Only presence is checked. doBU converts the port with CType, so a non-integer value
            ' throws inside the FTP Try and is logged as an upload failure.
            If tb_op_ftp_port.Text = "" Then
                Return False
            End If
        End If

        Return True
    End Function

    Public Sub setData()
        _screenShot.setData()
    End Sub
    Public Sub getData()
        _screenShot.getData()
    End Sub
    ''' <summary>
    ''' Must run before doBU, which reads _dbConString. With IntegratedSecurity True, SQL Server
    ''' uses Windows auth and the id and password are not used for login.
    ''' </summary>
    Public Sub setDbConString()
        Dim connectionStringBuilder As New SqlConnectionStringBuilder
        connectionStringBuilder.DataSource = tb_db_serverName.Text
        connectionStringBuilder.InitialCatalog = tb_db_dbName.Text
        connectionStringBuilder.Password = tb_db_pass.Text
        connectionStringBuilder.UserID = tb_db_id.Text
        connectionStringBuilder.IntegratedSecurity = rb_db_auth_win.Checked
        _dbConString = connectionStringBuilder.ToString()
    End Sub

    ''' <summary>
    ''' Counts backup runs started while My.Settings.isAuth is False.
    ''' </summary>
    Private buCounter As Integer = 0
    Public Sub doBU()
        ' While unauthenticated, the first three runs go ahead. From the fourth run on (counter 4,
        ' and 3 < 4), each run shows the auth dialog. If auth still fails, both timers stop and
        ' nothing is backed up.
        If My.Settings.isAuth = False Then
            buCounter += 1
            If 3 < buCounter Then
                Dim fm As New f_auth
                fm.ShowDialog()
                fm.Dispose()
                If My.Settings.isAuth = False Then
                    Module1.hs_var.cnvDelimString(tb_log.Text, Now.ToString("G") & "：未認証の為、全バックアップ処理を終了します。", vbCrLf)
                    tm_teikiBuTimer.Enabled = False
                    tm_siteibuTimer.Enabled = False
                    Exit Sub
                End If
            End If
        End If

        Try
            ' Clears the log once it passes 100,000 characters, so an app left running on a timer
            ' doesn't grow the text box forever.
            If 100000 < Len(tb_log.Text) Then
                tb_log.Text = ""
            End If
            Module1.hs_var.cnvDelimString(tb_log.Text, Now.ToString("G") & "：バックアップ開始", vbCrLf)
            ' The value returned by sqlBackUp is what the FTP step later uploads.
            Dim bufile = Module1.hs_sql.sqlBackUp(_dbConString, tb_db_dbName.Text, tb_bu_hozonDir.Text)
            If cb_op_bu.Checked Then
                ' Pruning runs after the backup, so the new file is part of the set counted
                ' against the limit.
                Module1.hs_file.delFileTop(tb_bu_hozonDir.Text, CType(tb_op_buNum.Text, Integer))
            End If

            If cb_op_ftp.Checked Then
                'ftpオプションが有効になっていた場合はftp処理
                Try
                    Module1.hs_var.cnvDelimString(tb_log.Text, Now.ToString("G") & "：FTPアップロード開始", vbCrLf)
                    'FTPクラス作成
                    Dim modHs_ftp = New Module1.hs_ftp_ins_var(tb_op_ftp_addres.Text, "", tb_op_ftp_id.Text, tb_op_ftp_pass.Text, CType(tb_op_ftp_port.Text, Integer), cb_op_ftp_pasv.Checked, cb_op_ftp_ano.Checked, 0, True)
                    'FTP接続
                    modHs_ftp.connect()
                    '指定ディレクトリの全ファイル削除
                    modHs_ftp.delAllFileFullPath(tb_op_ftp_hozonDir.Text)
                    'ファイルアップロード
                    modHs_ftp.uplode_FullPath(tb_op_ftp_hozonDir.Text, bufile)
                    Module1.hs_var.cnvDelimString(tb_log.Text, Now.ToString("G") & "：FTPアップロード完了", vbCrLf)
                Catch ex As Exception
                    Module1.hs_var.cnvDelimString(tb_log.Text, Now.ToString("G") & "：FTPアップロード失敗", vbCrLf)
                End Try
            End If
            Module1.hs_var.cnvDelimString(tb_log.Text, Now.ToString("G") & "：バックアップ完了", vbCrLf)
            _falseCount = 0
        Catch ex As Exception
            ' Failures with the count at 0 to 5 log attempts 1 to 6 and keep the timers running.
            ' The seventh failure in a row (count 6) stops both timers.
            If _falseCount <= 5 Then
                Module1.hs_var.cnvDelimString(tb_log.Text, Now.ToString("G") & "：エラー発生　" & (_falseCount + 1) & "回目", vbCrLf)
                _falseCount += 1
            Else
                Module1.hs_var.cnvDelimString(tb_log.Text, Now.ToString("G") & "：エラー発生　全バックアップ処理を終了します。", vbCrLf)
                tm_siteibuTimer.Enabled = False
                tm_teikiBuTimer.Enabled = False
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every close, emptying the log before handing state to setData, which is the
    ''' counterpart of getData in main_Load.
    ''' </summary>
    Private Sub main_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        tb_log.Text = ""
        setData()
    End Sub
    ''' <summary>
    ''' Toggles rather than sets the state. Load calls it once when backups start and bt_stop once
    ''' more, so each call flips the three groups back and forth.
    ''' </summary>
    Public Sub cntrolRock()
        GroupBox5.Enabled = Not GroupBox5.Enabled
        GroupBox8.Enabled = Not GroupBox8.Enabled
        GroupBox4.Enabled = Not GroupBox4.Enabled
    End Sub

    Private Sub main_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        _islode = True
        Me.Location = New Point(0, 0)
        ' Settings are restored before the auth prompt and isBuStart, so the check sees the saved
        ' values and not the designer defaults.
        getData()
        If My.Settings.isAuth = False Then
            Dim fm As New f_auth
            fm.ShowDialog()
            fm.Dispose()
        End If
        tb_log.Text = Now.ToString("F") & "：起動開始"
        If isBuStart() = True Then
            cntrolRock()
            bt_stop.Enabled = True
            Module1.hs_var.cnvDelimString(tb_log.Text, "稼働中：バックアップ処理を開始しました。", vbCrLf)
            la_statas.Text = "ステータス：稼働中"
            setDbConString()
            Select Case True
                Case rb_bu_teiki.Checked
                    doBU()
                    ' Minutes become milliseconds, e.g. 30 → 30*60*1000 = 1,800,000. isBuStart has
                    ' already bounded the minutes so this fits in an Integer.
                    tm_teikiBuTimer.Interval = CType(tb_bu_teikiMin.Text, Integer) * 60 * 1000
                    tm_teikiBuTimer.Enabled = True
                    tm_teikiBuTimer.Start()
                Case rb_bu_sitei.Checked
                    ' The first backup runs straight away, whatever the current hour.
                    doBU()
                    ' Polls once a minute; the Tick handler decides whether the current hour
                    ' matches.
                    tm_siteibuTimer.Interval = 60000
                    tm_siteibuTimer.Enabled = True
                    tm_siteibuTimer.Start()

            End Select
        Else
            Module1.hs_var.cnvDelimString(tb_log.Text, "待機中：必要事項を入力して再起動してください。", vbCrLf)
            la_statas.Text = "ステータス：待機中"
        End If
        _islode = False
    End Sub

    Private Sub tm_teikiBuTimer_Tick(sender As System.Object, e As System.EventArgs) Handles tm_teikiBuTimer.Tick
        doBU()
    End Sub

    ''' <summary>
    ''' Arms the hourly run. It is cleared after the backup in the matching hour and set again once
    ''' the hour changes. With a target of 3, ticks from 3:00 to 3:59 give one backup, and the run
    ''' is armed again at 4:00.
    ''' </summary>
    Private _isHourCheck As Boolean = True
    Private Sub tm_siteibuTimer_Tick(sender As System.Object, e As System.EventArgs) Handles tm_siteibuTimer.Tick
        If Hour(Now()) = nm_bu_siteiTime.Value And _isHourCheck = True Then
            doBU()
            _isHourCheck = False
        End If
        If _isHourCheck = False Then
            If Hour(Now()) <> nm_bu_siteiTime.Value Then
                _isHourCheck = True
            End If
        End If
    End Sub

    Private Sub tb_bu_hozonDir_Click(sender As Object, e As System.EventArgs) Handles tb_bu_hozonDir.Click
        ' Clicking the box opens a folder dialog, and the box takes whatever the dialog returns.
        tb_bu_hozonDir.Text = Module1.hs_dialog.folder_dialog()
    End Sub

    Private Sub bt_stop_Click(sender As System.Object, e As System.EventArgs) Handles bt_stop.Click
        tm_siteibuTimer.Stop()
        tm_teikiBuTimer.Stop()
        cntrolRock()
        bt_stop.Enabled = False
    End Sub

    Private Sub bt_restart_Click(sender As System.Object, e As System.EventArgs) Handles bt_restart.Click
        ' Settings are only checked, and timers started, in main_Load, so restarting is how edited
        ' settings take effect.
        Application.Restart()
    End Sub

    Private Sub rb_db_auth_win_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rb_db_auth_win.CheckedChanged
        If rb_db_auth_win.Checked = True Then
            tb_db_id.Enabled = False
            tb_db_pass.Enabled = False
        Else
            tb_db_id.Enabled = True
            tb_db_pass.Enabled = True
        End If
    End Sub

    Private Sub bt_op_ftp_test_Click(sender As System.Object, e As System.EventArgs) Handles bt_op_ftp_test.Click
        Dim port As Integer
        ' TryParse avoids an exception on bad text. AndAlso then skips connect when parsing failed
        ' and port is 0.
        Dim isPort As Boolean = Integer.TryParse(tb_op_ftp_port.Text, port)
        ' Unlike doBU, this passes the remote directory as the second argument.
        Dim modHs_ftp = New Module1.hs_ftp_ins_var(tb_op_ftp_addres.Text, tb_op_ftp_hozonDir.Text, tb_op_ftp_id.Text, tb_op_ftp_pass.Text, port, cb_op_ftp_pasv.Checked, cb_op_ftp_ano.Checked, 0, True)
        If isPort AndAlso modHs_ftp.connect = True Then
            MsgBox("接続成功")
        Else
            MsgBox("接続失敗")
        End If
    End Sub

    Private Sub cb_op_ftp_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cb_op_ftp.CheckedChanged
        ' Skipped during Load so restored settings don't trigger the warning.
        If _islode Then Exit Sub
        If cb_op_ftp.Checked = True Then
            MsgBox("注意" & vbCrLf & "この機能は、バックアップデータをアップロードする前にディレクトリ内の全ファイルを削除します。アップロード先のディレクトリ内は、常に最新のバックアップファイル１つのみ、という状態を維持しようとします。バックアップファイル専用の保存ディレクトリをご用意頂きご使用ください。使用法にはご注意下さい。")
        End If
    End Sub

    Private Sub cb_op_bu_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles cb_op_bu.CheckedChanged
        ' The same Load guard as the FTP option; the warning shows only when a user ticks the box.
        If _islode Then Exit Sub
        If cb_op_bu.Checked = True Then
            MsgBox("注意" & vbCrLf & "この機能は、バックアップファイルの保存先に存在する全てのファイルが集計対象です。指定数を超えるファイルが存在する場合、古いファイルから順に削除します。バックアップファイル専用の保存ディレクトリをご用意頂きご使用ください。使用法にはご注意下さい。")
        End If
    End Sub
End Class
