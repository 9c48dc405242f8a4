<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class f_auth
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(f_auth))
        Me.tb_authCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bt_auth = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.bt_test = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'tb_authCode
        '
        Me.tb_authCode.Location = New System.Drawing.Point(74, 12)
        Me.tb_authCode.Name = "tb_authCode"
        Me.tb_authCode.Size = New System.Drawing.Size(321, 19)
        Me.tb_authCode.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "認証コード"
        '
        'bt_auth
        '
        Me.bt_auth.Location = New System.Drawing.Point(320, 117)
        Me.bt_auth.Name = "bt_auth"
        Me.bt_auth.Size = New System.Drawing.Size(75, 23)
        Me.bt_auth.TabIndex = 2
        Me.bt_auth.Text = "認証"
        Me.bt_auth.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(72, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(291, 36)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "認証コードを入力して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "試用される場合は、試用ボタンを押して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "試用の場合、一回の起動につき3回の" & _
            "バックアップを行えます。"
        '
        'bt_test
        '
        Me.bt_test.Location = New System.Drawing.Point(239, 117)
        Me.bt_test.Name = "bt_test"
        Me.bt_test.Size = New System.Drawing.Size(75, 23)
        Me.bt_test.TabIndex = 4
        Me.bt_test.Text = "試用"
        Me.bt_test.UseVisualStyleBackColor = True
        '
        'f_auth
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(407, 152)
        Me.Controls.Add(Me.bt_test)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.bt_auth)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tb_authCode)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "f_auth"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "ユーザー認証"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tb_authCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bt_auth As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents bt_test As System.Windows.Forms.Button
End Class
