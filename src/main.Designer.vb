<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class main
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(main))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tb_bu_teikiMin = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.nm_bu_siteiTime = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tb_op_buNum = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rb_bu_sitei = New System.Windows.Forms.RadioButton()
        Me.rb_bu_teiki = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tb_bu_hozonDir = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cb_op_ftp = New System.Windows.Forms.CheckBox()
        Me.cb_op_bu = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cb_op_ftp_ano = New System.Windows.Forms.CheckBox()
        Me.cb_op_ftp_pasv = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.bt_op_ftp_test = New System.Windows.Forms.Button()
        Me.tb_op_ftp_id = New System.Windows.Forms.TextBox()
        Me.tb_op_ftp_port = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tb_op_ftp_hozonDir = New System.Windows.Forms.TextBox()
        Me.tb_op_ftp_pass = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.tb_op_ftp_addres = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tb_db_id = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tb_db_pass = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.tb_log = New System.Windows.Forms.TextBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.rb_db_auth_sql = New System.Windows.Forms.RadioButton()
        Me.rb_db_auth_win = New System.Windows.Forms.RadioButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.tb_db_serverName = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.tb_db_dbName = New System.Windows.Forms.TextBox()
        Me.bt_restart = New System.Windows.Forms.Button()
        Me.la_statas = New System.Windows.Forms.Label()
        Me.tm_teikiBuTimer = New System.Windows.Forms.Timer(Me.components)
        Me.tm_siteibuTimer = New System.Windows.Forms.Timer(Me.components)
        Me.bt_stop = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nm_bu_siteiTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.tb_bu_teikiMin)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(70, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(293, 53)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "定期バックアップ"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(138, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "分毎にバックアップを実行する"
        '
        'tb_bu_teikiMin
        '
        Me.tb_bu_teikiMin.Location = New System.Drawing.Point(70, 22)
        Me.tb_bu_teikiMin.Name = "tb_bu_teikiMin"
        Me.tb_bu_teikiMin.Size = New System.Drawing.Size(62, 19)
        Me.tb_bu_teikiMin.TabIndex = 1
        Me.tb_bu_teikiMin.Text = "60"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "起動から"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.nm_bu_siteiTime)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Location = New System.Drawing.Point(70, 77)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(293, 53)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "指定時バックアップ"
        '
        'nm_bu_siteiTime
        '
        Me.nm_bu_siteiTime.Location = New System.Drawing.Point(70, 23)
        Me.nm_bu_siteiTime.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.nm_bu_siteiTime.Name = "nm_bu_siteiTime"
        Me.nm_bu_siteiTime.Size = New System.Drawing.Size(62, 19)
        Me.nm_bu_siteiTime.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(138, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "時にバックアップを実行する"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "毎日"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.tb_op_buNum)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Location = New System.Drawing.Point(70, 18)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(293, 53)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "バックアップの消去"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(192, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "個"
        '
        'tb_op_buNum
        '
        Me.tb_op_buNum.Location = New System.Drawing.Point(124, 22)
        Me.tb_op_buNum.Name = "tb_op_buNum"
        Me.tb_op_buNum.Size = New System.Drawing.Size(62, 19)
        Me.tb_op_buNum.TabIndex = 1
        Me.tb_op_buNum.Text = "24"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 12)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "バックアップの保存数"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rb_bu_sitei)
        Me.GroupBox4.Controls.Add(Me.rb_bu_teiki)
        Me.GroupBox4.Controls.Add(Me.GroupBox1)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.tb_bu_hozonDir)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 194)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(373, 163)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "バックアップの方法"
        '
        'rb_bu_sitei
        '
        Me.rb_bu_sitei.AutoSize = True
        Me.rb_bu_sitei.Location = New System.Drawing.Point(17, 98)
        Me.rb_bu_sitei.Name = "rb_bu_sitei"
        Me.rb_bu_sitei.Size = New System.Drawing.Size(47, 16)
        Me.rb_bu_sitei.TabIndex = 2
        Me.rb_bu_sitei.Text = "選択"
        Me.rb_bu_sitei.UseVisualStyleBackColor = True
        '
        'rb_bu_teiki
        '
        Me.rb_bu_teiki.AutoSize = True
        Me.rb_bu_teiki.Checked = True
        Me.rb_bu_teiki.Location = New System.Drawing.Point(17, 41)
        Me.rb_bu_teiki.Name = "rb_bu_teiki"
        Me.rb_bu_teiki.Size = New System.Drawing.Size(47, 16)
        Me.rb_bu_teiki.TabIndex = 2
        Me.rb_bu_teiki.TabStop = True
        Me.rb_bu_teiki.Text = "選択"
        Me.rb_bu_teiki.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 139)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(78, 12)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "保存ディレクトリ"
        '
        'tb_bu_hozonDir
        '
        Me.tb_bu_hozonDir.Location = New System.Drawing.Point(103, 136)
        Me.tb_bu_hozonDir.Name = "tb_bu_hozonDir"
        Me.tb_bu_hozonDir.Size = New System.Drawing.Size(245, 19)
        Me.tb_bu_hozonDir.TabIndex = 1
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cb_op_ftp)
        Me.GroupBox5.Controls.Add(Me.cb_op_bu)
        Me.GroupBox5.Controls.Add(Me.GroupBox6)
        Me.GroupBox5.Controls.Add(Me.GroupBox3)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 363)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(373, 295)
        Me.GroupBox5.TabIndex = 2
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "オプション"
        '
        'cb_op_ftp
        '
        Me.cb_op_ftp.AutoSize = True
        Me.cb_op_ftp.Location = New System.Drawing.Point(16, 101)
        Me.cb_op_ftp.Name = "cb_op_ftp"
        Me.cb_op_ftp.Size = New System.Drawing.Size(48, 16)
        Me.cb_op_ftp.TabIndex = 3
        Me.cb_op_ftp.Text = "有効"
        Me.cb_op_ftp.UseVisualStyleBackColor = True
        '
        'cb_op_bu
        '
        Me.cb_op_bu.AutoSize = True
        Me.cb_op_bu.Location = New System.Drawing.Point(16, 42)
        Me.cb_op_bu.Name = "cb_op_bu"
        Me.cb_op_bu.Size = New System.Drawing.Size(48, 16)
        Me.cb_op_bu.TabIndex = 3
        Me.cb_op_bu.Text = "有効"
        Me.cb_op_bu.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cb_op_ftp_ano)
        Me.GroupBox6.Controls.Add(Me.cb_op_ftp_pasv)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.bt_op_ftp_test)
        Me.GroupBox6.Controls.Add(Me.tb_op_ftp_id)
        Me.GroupBox6.Controls.Add(Me.tb_op_ftp_port)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.tb_op_ftp_hozonDir)
        Me.GroupBox6.Controls.Add(Me.tb_op_ftp_pass)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.tb_op_ftp_addres)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Location = New System.Drawing.Point(70, 77)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(293, 212)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "FTPアップロード"
        '
        'cb_op_ftp_ano
        '
        Me.cb_op_ftp_ano.AutoSize = True
        Me.cb_op_ftp_ano.Location = New System.Drawing.Point(197, 122)
        Me.cb_op_ftp_ano.Name = "cb_op_ftp_ano"
        Me.cb_op_ftp_ano.Size = New System.Drawing.Size(81, 16)
        Me.cb_op_ftp_ano.TabIndex = 3
        Me.cb_op_ftp_ano.Text = "anonymous"
        Me.cb_op_ftp_ano.UseVisualStyleBackColor = True
        '
        'cb_op_ftp_pasv
        '
        Me.cb_op_ftp_pasv.AutoSize = True
        Me.cb_op_ftp_pasv.Location = New System.Drawing.Point(109, 122)
        Me.cb_op_ftp_pasv.Name = "cb_op_ftp_pasv"
        Me.cb_op_ftp_pasv.Size = New System.Drawing.Size(82, 16)
        Me.cb_op_ftp_pasv.TabIndex = 3
        Me.cb_op_ftp_pasv.Text = "PASVモード"
        Me.cb_op_ftp_pasv.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(17, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(16, 12)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "ID"
        '
        'bt_op_ftp_test
        '
        Me.bt_op_ftp_test.Location = New System.Drawing.Point(203, 144)
        Me.bt_op_ftp_test.Name = "bt_op_ftp_test"
        Me.bt_op_ftp_test.Size = New System.Drawing.Size(75, 23)
        Me.bt_op_ftp_test.TabIndex = 2
        Me.bt_op_ftp_test.Text = "接続テスト"
        Me.bt_op_ftp_test.UseVisualStyleBackColor = True
        '
        'tb_op_ftp_id
        '
        Me.tb_op_ftp_id.Location = New System.Drawing.Point(101, 47)
        Me.tb_op_ftp_id.Name = "tb_op_ftp_id"
        Me.tb_op_ftp_id.Size = New System.Drawing.Size(177, 19)
        Me.tb_op_ftp_id.TabIndex = 1
        '
        'tb_op_ftp_port
        '
        Me.tb_op_ftp_port.Location = New System.Drawing.Point(101, 97)
        Me.tb_op_ftp_port.Name = "tb_op_ftp_port"
        Me.tb_op_ftp_port.Size = New System.Drawing.Size(177, 19)
        Me.tb_op_ftp_port.TabIndex = 1
        Me.tb_op_ftp_port.Text = "21"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(17, 100)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 12)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "ポート"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(17, 75)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 12)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "パスワード"
        '
        'tb_op_ftp_hozonDir
        '
        Me.tb_op_ftp_hozonDir.Location = New System.Drawing.Point(101, 183)
        Me.tb_op_ftp_hozonDir.Name = "tb_op_ftp_hozonDir"
        Me.tb_op_ftp_hozonDir.Size = New System.Drawing.Size(177, 19)
        Me.tb_op_ftp_hozonDir.TabIndex = 1
        '
        'tb_op_ftp_pass
        '
        Me.tb_op_ftp_pass.Location = New System.Drawing.Point(101, 72)
        Me.tb_op_ftp_pass.Name = "tb_op_ftp_pass"
        Me.tb_op_ftp_pass.Size = New System.Drawing.Size(177, 19)
        Me.tb_op_ftp_pass.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(17, 186)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 12)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "ULディレクトリ"
        '
        'tb_op_ftp_addres
        '
        Me.tb_op_ftp_addres.Location = New System.Drawing.Point(101, 22)
        Me.tb_op_ftp_addres.Name = "tb_op_ftp_addres"
        Me.tb_op_ftp_addres.Size = New System.Drawing.Size(177, 19)
        Me.tb_op_ftp_addres.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "アドレス"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "ID"
        '
        'tb_db_id
        '
        Me.tb_db_id.Location = New System.Drawing.Point(103, 69)
        Me.tb_db_id.Name = "tb_db_id"
        Me.tb_db_id.Size = New System.Drawing.Size(245, 19)
        Me.tb_db_id.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 97)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(52, 12)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "パスワード"
        '
        'tb_db_pass
        '
        Me.tb_db_pass.Location = New System.Drawing.Point(103, 94)
        Me.tb_db_pass.Name = "tb_db_pass"
        Me.tb_db_pass.Size = New System.Drawing.Size(245, 19)
        Me.tb_db_pass.TabIndex = 1
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.tb_log)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 664)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(373, 192)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "ログ"
        '
        'tb_log
        '
        Me.tb_log.Location = New System.Drawing.Point(6, 18)
        Me.tb_log.Multiline = True
        Me.tb_log.Name = "tb_log"
        Me.tb_log.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_log.Size = New System.Drawing.Size(357, 168)
        Me.tb_log.TabIndex = 0
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rb_db_auth_sql)
        Me.GroupBox8.Controls.Add(Me.rb_db_auth_win)
        Me.GroupBox8.Controls.Add(Me.Label12)
        Me.GroupBox8.Controls.Add(Me.tb_db_serverName)
        Me.GroupBox8.Controls.Add(Me.Label7)
        Me.GroupBox8.Controls.Add(Me.tb_db_id)
        Me.GroupBox8.Controls.Add(Me.Label16)
        Me.GroupBox8.Controls.Add(Me.Label9)
        Me.GroupBox8.Controls.Add(Me.tb_db_dbName)
        Me.GroupBox8.Controls.Add(Me.tb_db_pass)
        Me.GroupBox8.Location = New System.Drawing.Point(12, 41)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(373, 147)
        Me.GroupBox8.TabIndex = 4
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "データベース指定"
        '
        'rb_db_auth_sql
        '
        Me.rb_db_auth_sql.AutoSize = True
        Me.rb_db_auth_sql.Location = New System.Drawing.Point(201, 47)
        Me.rb_db_auth_sql.Name = "rb_db_auth_sql"
        Me.rb_db_auth_sql.Size = New System.Drawing.Size(68, 16)
        Me.rb_db_auth_sql.TabIndex = 2
        Me.rb_db_auth_sql.Text = "SQL認証"
        Me.rb_db_auth_sql.UseVisualStyleBackColor = True
        '
        'rb_db_auth_win
        '
        Me.rb_db_auth_win.AutoSize = True
        Me.rb_db_auth_win.Checked = True
        Me.rb_db_auth_win.Location = New System.Drawing.Point(103, 47)
        Me.rb_db_auth_win.Name = "rb_db_auth_win"
        Me.rb_db_auth_win.Size = New System.Drawing.Size(90, 16)
        Me.rb_db_auth_win.TabIndex = 2
        Me.rb_db_auth_win.TabStop = True
        Me.rb_db_auth_win.Text = "windows認証"
        Me.rb_db_auth_win.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 25)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 12)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "サーバー名"
        '
        'tb_db_serverName
        '
        Me.tb_db_serverName.Location = New System.Drawing.Point(103, 22)
        Me.tb_db_serverName.Name = "tb_db_serverName"
        Me.tb_db_serverName.Size = New System.Drawing.Size(245, 19)
        Me.tb_db_serverName.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(15, 122)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 12)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "データベース名"
        '
        'tb_db_dbName
        '
        Me.tb_db_dbName.Location = New System.Drawing.Point(103, 119)
        Me.tb_db_dbName.Name = "tb_db_dbName"
        Me.tb_db_dbName.Size = New System.Drawing.Size(245, 19)
        Me.tb_db_dbName.TabIndex = 1
        '
        'bt_restart
        '
        Me.bt_restart.Location = New System.Drawing.Point(310, 12)
        Me.bt_restart.Name = "bt_restart"
        Me.bt_restart.Size = New System.Drawing.Size(75, 23)
        Me.bt_restart.TabIndex = 5
        Me.bt_restart.Text = "再起動"
        Me.bt_restart.UseVisualStyleBackColor = True
        '
        'la_statas
        '
        Me.la_statas.AutoSize = True
        Me.la_statas.Location = New System.Drawing.Point(12, 9)
        Me.la_statas.Name = "la_statas"
        Me.la_statas.Size = New System.Drawing.Size(92, 12)
        Me.la_statas.TabIndex = 6
        Me.la_statas.Text = "ステータス：稼働中"
        '
        'tm_teikiBuTimer
        '
        '
        'tm_siteibuTimer
        '
        '
        'bt_stop
        '
        Me.bt_stop.Enabled = False
        Me.bt_stop.Location = New System.Drawing.Point(229, 12)
        Me.bt_stop.Name = "bt_stop"
        Me.bt_stop.Size = New System.Drawing.Size(75, 23)
        Me.bt_stop.TabIndex = 7
        Me.bt_stop.Text = "一時停止"
        Me.bt_stop.UseVisualStyleBackColor = True
        '
        'main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 860)
        Me.Controls.Add(Me.bt_stop)
        Me.Controls.Add(Me.la_statas)
        Me.Controls.Add(Me.bt_restart)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "main"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "簡単データベースバックアップ"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nm_bu_siteiTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tb_bu_teikiMin As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents nm_bu_siteiTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tb_op_buNum As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_bu_sitei As System.Windows.Forms.RadioButton
    Friend WithEvents rb_bu_teiki As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_op_ftp As System.Windows.Forms.CheckBox
    Friend WithEvents cb_op_bu As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cb_op_ftp_ano As System.Windows.Forms.CheckBox
    Friend WithEvents cb_op_ftp_pasv As System.Windows.Forms.CheckBox
    Friend WithEvents bt_op_ftp_test As System.Windows.Forms.Button
    Friend WithEvents tb_op_ftp_port As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tb_op_ftp_hozonDir As System.Windows.Forms.TextBox
    Friend WithEvents tb_db_pass As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tb_db_id As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tb_op_ftp_addres As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents tb_log As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tb_db_serverName As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tb_bu_hozonDir As System.Windows.Forms.TextBox
    Friend WithEvents bt_restart As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents tb_op_ftp_id As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tb_op_ftp_pass As System.Windows.Forms.TextBox
    Friend WithEvents la_statas As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tb_db_dbName As System.Windows.Forms.TextBox
    Friend WithEvents tm_teikiBuTimer As System.Windows.Forms.Timer
    Friend WithEvents tm_siteibuTimer As System.Windows.Forms.Timer
    Friend WithEvents bt_stop As System.Windows.Forms.Button
    Friend WithEvents rb_db_auth_sql As System.Windows.Forms.RadioButton
    Friend WithEvents rb_db_auth_win As System.Windows.Forms.RadioButton

End Class
