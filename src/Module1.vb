''' <summary>
''' The helper classes that main calls: the log text, the saved settings, the backup files, the
''' folder dialog, the SQL Server backup and the FTP upload.
''' </summary>
Module Module1

    Public Class hs_var
        ''' <summary>
        ''' Appends value to text, joined by delimiter when text already holds something.
        ''' </summary>
        Public Shared Sub cnvDelimString(ByRef text As String, value As String, delimiter As String)
            If text = "" Then
                text = value
            Else
                text = text & delimiter & value
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Saves the values of a form's input controls to a file and restores them: one line a
    ''' control, its name, a tab, then its value.
    ''' </summary>
    Public Class hs_screenShot
        Private _path As String
        Private _form As Form

        Public Sub New(path As String, form As Form)
            _path = path
            _form = form
        End Sub

        Public Sub setData()
            Dim lines As New List(Of String)
            For Each c In inputs(_form)
                lines.Add(c.Name & vbTab & getValue(c))
            Next
            File.WriteAllLines(_path, lines)
        End Sub

        ''' <summary>
        ''' With no file yet nothing changes.
        ''' </summary>
        Public Sub getData()
            If Not File.Exists(_path) Then Exit Sub
            Dim controls = inputs(_form).ToDictionary(Function(c) c.Name)
            For Each line In File.ReadAllLines(_path)
                Dim parts = line.Split(New Char() {CChar(vbTab)}, 2)
                If parts.Length = 2 AndAlso controls.ContainsKey(parts(0)) Then
                    setValue(controls(parts(0)), parts(1))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Text boxes, check boxes, radio buttons and numeric up-downs, those inside containers too.
        ''' </summary>
        Private Shared Function inputs(parent As Control) As List(Of Control)
            Dim found As New List(Of Control)
            For Each c As Control In parent.Controls
                If TypeOf c Is TextBox OrElse TypeOf c Is CheckBox OrElse TypeOf c Is RadioButton OrElse TypeOf c Is NumericUpDown Then
                    found.Add(c)
                Else
                    found.AddRange(inputs(c))
                End If
            Next
            Return found
        End Function

        Private Shared Function getValue(c As Control) As String
            If TypeOf c Is CheckBox Then Return CType(c, CheckBox).Checked.ToString()
            If TypeOf c Is RadioButton Then Return CType(c, RadioButton).Checked.ToString()
            If TypeOf c Is NumericUpDown Then Return CType(c, NumericUpDown).Value.ToString()
            Return c.Text
        End Function

        Private Shared Sub setValue(c As Control, value As String)
            If TypeOf c Is CheckBox Then
                CType(c, CheckBox).Checked = CBool(value)
            ElseIf TypeOf c Is RadioButton Then
                CType(c, RadioButton).Checked = CBool(value)
            ElseIf TypeOf c Is NumericUpDown Then
                CType(c, NumericUpDown).Value = CDec(value)
            Else
                c.Text = value
            End If
        End Sub
    End Class

    Public Class hs_file
        ''' <summary>
        ''' Keeps the newest count files of folder (by last write time) and deletes the others,
        ''' oldest first.
        ''' </summary>
        Public Shared Sub delFileTop(folder As String, count As Integer)
            Dim files = New DirectoryInfo(folder).GetFiles().OrderBy(Function(f) f.LastWriteTime).ToList()
            For i = 0 To files.Count - count - 1
                files(i).Delete()
            Next
        End Sub
    End Class

    Public Class hs_dialog
        ''' <summary>
        ''' Shows a folder browser and returns the chosen folder ("" when none is chosen).
        ''' </summary>
        Public Shared Function folder_dialog() As String
            Using dialog As New FolderBrowserDialog
                dialog.ShowDialog()
                Return dialog.SelectedPath
            End Using
        End Function
    End Class

    Public Class hs_sql
        ''' <summary>
        ''' Backs dbName up into a new .bak file in folder, named after the database and the time,
        ''' and returns its full path. Errors go up to the caller.
        ''' </summary>
        Public Shared Function sqlBackUp(conString As String, dbName As String, folder As String) As String
            Dim buFile = Path.Combine(folder, dbName & "_" & Now.ToString("yyyyMMddHHmmssfff") & ".bak")
            Using con As New SqlConnection(conString)
                Using cmd As New SqlCommand("BACKUP DATABASE @dbName TO DISK = @buFile", con)
                    cmd.Parameters.AddWithValue("@dbName", dbName)
                    cmd.Parameters.AddWithValue("@buFile", buFile)
                    con.Open()
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return buFile
        End Function
    End Class

    ''' <summary>
    ''' An FTP client on FtpWebRequest. timeout is in milliseconds, 0 keeping the framework's
    ''' default; binary chooses binary (True) or ASCII transfers.
    ''' </summary>
    Public Class hs_ftp_ins_var
        Private _address As String
        Private _folder As String
        Private _id As String
        Private _pass As String
        Private _port As Integer
        Private _pasv As Boolean
        Private _anonymous As Boolean
        Private _timeout As Integer
        Private _binary As Boolean

        Public Sub New(address As String, folder As String, id As String, pass As String, port As Integer, pasv As Boolean, anonymous As Boolean, timeout As Integer, binary As Boolean)
            _address = address
            _folder = folder
            _id = id
            _pass = pass
            _port = port
            _pasv = pasv
            _anonymous = anonymous
            _timeout = timeout
            _binary = binary
        End Sub

        ''' <summary>
        ''' Logs in and lists the folder given to the constructor: True on success, False on any
        ''' failure.
        ''' </summary>
        Public Function connect() As Boolean
            Try
                list(_folder)
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes every file in the remote folder.
        ''' </summary>
        Public Sub delAllFileFullPath(folder As String)
            For Each name In list(folder)
                request(folder & "/" & name.Split("/"c).Last(), WebRequestMethods.Ftp.DeleteFile).GetResponse().Close()
            Next
        End Sub

        ''' <summary>
        ''' Uploads the local file into the remote folder under its own name.
        ''' </summary>
        Public Sub uplode_FullPath(folder As String, localFile As String)
            Dim req = request(folder & "/" & Path.GetFileName(localFile), WebRequestMethods.Ftp.UploadFile)
            Dim data = File.ReadAllBytes(localFile)
            Using stream = req.GetRequestStream()
                stream.Write(data, 0, data.Length)
            End Using
            req.GetResponse().Close()
        End Sub

        Private Function list(folder As String) As List(Of String)
            Using reader As New StreamReader(request(folder & "/", WebRequestMethods.Ftp.ListDirectory).GetResponse().GetResponseStream())
                Return reader.ReadToEnd().Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).ToList()
            End Using
        End Function

        Private Function request(remotePath As String, method As String) As FtpWebRequest
            Dim req = CType(WebRequest.Create("ftp://" & _address & ":" & _port & "/" & remotePath.TrimStart("/"c)), FtpWebRequest)
            req.Method = method
            req.UsePassive = _pasv
            req.UseBinary = _binary
            If 0 < _timeout Then req.Timeout = _timeout
            If _anonymous Then
                req.Credentials = New NetworkCredential("anonymous", "anonymous@")
            Else
                req.Credentials = New NetworkCredential(_id, _pass)
            End If
            Return req
        End Function
    End Class

End Module
