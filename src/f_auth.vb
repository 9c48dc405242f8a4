''' <summary>
''' Compares the entered code with one fixed string; a match sets a saved authenticated flag and
''' closes the form, while a mismatch shows an error and leaves the form open for another try.
''' </summary>
Public Class f_auth

    Private Sub bt_auth_Click(sender As System.Object, e As System.EventArgs) Handles bt_auth.Click

        If Me.tb_authCode.Text = "XXXXX-XXXXX-XXXXX-XXXXX-XXXXX" Then

            'userSettingクラスに認証情報を保存する
            My.Settings.isAuth = True
            'userSettingクラスに保存されている情報を保存し、次回以降も使えるようにする
            My.Settings.Save()

            MsgBox("認証が正常に完了しました。" & vbCrLf & "ご購入ありがとうございます。", , "ユーザー認証成功")

            Me.Close()

        Else

            MsgBox("認証コードが間違っています。", , "ユーザー認証失敗")

        End If

    End Sub

    ''' <summary>
    ''' Closes the form without changing or saving the authenticated flag.
    ''' </summary>
    Private Sub bt_test_Click(sender As System.Object, e As System.EventArgs) Handles bt_test.Click

        Me.Close()

    End Sub
End Class
