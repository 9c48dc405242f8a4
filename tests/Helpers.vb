<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: dialogs answered as a user would, temporary folders, main filled in for
''' a backup, and the servers that a backup reaches.
''' </summary>
Module Helpers
    ''' <summary>
    ''' Runs action, answering each dialog that opens meanwhile: 試用 in the licence dialog, a
    ''' close in any other (the option warnings). Returns the kinds of dialog answered.
    ''' </summary>
    Function answerDialogs(action As Action) As List(Of String)
        Dim answered As New List(Of String)
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick,
                Sub()
                    For Each f In Application.OpenForms.Cast(Of Form)().ToList()
                        If TypeOf f Is f_auth Then
                            answered.Add("f_auth")
                            CType(f, f_auth).bt_test.PerformClick()
                        ElseIf Not TypeOf f Is main Then
                            answered.Add("warning")
                            f.Close()
                        End If
                    Next
                End Sub
            timer.Start()
            action()
        End Using
        Return answered
    End Function

    Function newFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    End Function

    Function freePort() As Integer
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        freePort = CType(listener.LocalEndpoint, IPEndPoint).Port
        listener.Stop()
    End Function

    ''' <summary>
    ''' The last count lines of main's log.
    ''' </summary>
    Function lastLines(m As main, count As Integer) As String()
        Dim lines = m.tb_log.Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Return lines.Skip(lines.Length - count).ToArray()
    End Function
End Module

''' <summary>
''' The SQL Server stand-in from stubs/ on a free port, with the database shop in a temporary
''' folder and an empty save folder.
''' </summary>
Class StandIn
    Implements IDisposable
    Public ReadOnly Database As String
    Public ReadOnly SaveFolder As String = newFolder()
    Private _server As SqlServerStandIn.SqlServerStandIn
    Private _port As Integer

    Sub New()
        Dim data = newFolder()
        Database = Path.Combine(data, "shop.mdf")
        Dim bytes(4999) As Byte
        Call New Random().NextBytes(bytes)
        File.WriteAllBytes(Database, bytes)
        _server = New SqlServerStandIn.SqlServerStandIn(0, data, "sa", "secret")
        _port = _server.Start()
    End Sub

    ''' <summary>
    ''' A main set for a periodic backup of shop with SQL authentication.
    ''' </summary>
    Function filledMain() As main
        Dim m As New main
        m.rb_db_auth_sql.Checked = True
        m.tb_db_serverName.Text = "127.0.0.1," & _port
        m.tb_db_id.Text = "sa"
        m.tb_db_pass.Text = "secret"
        m.tb_db_dbName.Text = "shop"
        m.tb_bu_hozonDir.Text = SaveFolder
        m.setDbConString()
        Return m
    End Function

    ''' <summary>
    ''' Saves filledMain's settings, then starts a new main as the program does, choosing 試用.
    ''' </summary>
    Function startedMain() As main
        Using saved = filledMain()
            saved.setData()
        End Using
        Dim m As New main
        answerDialogs(AddressOf m.Show)
        Return m
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        _server.Stop()
    End Sub
End Class

''' <summary>
''' Debian's pyftpdlib on a free port over a temporary folder: with the user bu (password secret),
''' or anonymous.
''' </summary>
Class FtpServer
    Implements IDisposable
    Public ReadOnly Root As String = newFolder()
    Public ReadOnly Port As Integer = freePort()
    Private _anonymous As Boolean
    Private _process As Process

    Sub New(anonymous As Boolean)
        _anonymous = anonymous
        Dim start As New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & Port & " -w -d " & Root & If(anonymous, "", " -u bu -P secret"))
        start.UseShellExecute = False
        start.RedirectStandardError = True
        _process = Process.Start(start)
        _process.BeginErrorReadLine()
        For i = 1 To 100
            Try
                Using New TcpClient("127.0.0.1", Port)
                End Using
                Exit For
            Catch ex As SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Ticks the FTP option on m (answering its warning) and fills it for this server, uploading
    ''' into the folder up.
    ''' </summary>
    Sub fill(m As main, pasv As Boolean)
        answerDialogs(Sub() m.cb_op_ftp.Checked = True)
        m.tb_op_ftp_addres.Text = "127.0.0.1"
        m.tb_op_ftp_port.Text = Port
        m.tb_op_ftp_id.Text = "bu"
        m.tb_op_ftp_pass.Text = "secret"
        m.cb_op_ftp_ano.Checked = _anonymous
        m.cb_op_ftp_pasv.Checked = pasv
        m.tb_op_ftp_hozonDir.Text = "up"
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        _process.Kill()
        _process.WaitForExit()
    End Sub
End Class
