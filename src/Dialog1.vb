''' <summary>
''' 製品登録: the registration code goes to the maker's licence check, which registers this copy or
''' refuses it.
''' </summary>
Public Class Dialog1

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Licence.LicenceServer.Register(Text_code.Text) Then
            Me.Close()
        Else
            Beep()
            MsgBox("登録コードが確認できませんでした。製品登録されていません。", MsgBoxStyle.Exclamation, "製品登録")
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class

Module Siyo
    ''' <summary>
    ''' The check of the product registration at start: an unregistered copy shows 製品登録
    ''' (modeless, as Button16 does) and the program goes on unregistered.
    ''' </summary>
    Sub pass_Siyo()
        If Licence.LicenceServer.IsRegistered() Then Exit Sub
        Dialog1.Show()
    End Sub
End Module
