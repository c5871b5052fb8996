' Lets the user edit eight send-to entries kept in the shared G_SendTo array. Load fills the text
' boxes from the array. OK copies the trimmed text back into the array, then calls
' DoSaveMailSendToInf before closing. Cancel closes without writing to the array.
Option Explicit On

Public Class FrmSENDTO

    Private Sub DoInitScreen()

        ' Text boxes 01 to 08 map to array slots 1 to 8; slot 0 is not used here.
        txtSendTo01.Text = G_SendTo(1)
        txtSendTo02.Text = G_SendTo(2)
        txtSendTo03.Text = G_SendTo(3)
        txtSendTo04.Text = G_SendTo(4)
        txtSendTo05.Text = G_SendTo(5)
        txtSendTo06.Text = G_SendTo(6)
        txtSendTo07.Text = G_SendTo(7)
        txtSendTo08.Text = G_SendTo(8)

    End Sub
    Private Function DoGetScreenData() As Integer

        Dim sSendTo(GC_SENDTO_MAX) As String

        ' 画面入力情報を取得
        sSendTo(1) = txtSendTo01.Text.Trim
        sSendTo(2) = txtSendTo02.Text.Trim
        sSendTo(3) = txtSendTo03.Text.Trim
        sSendTo(4) = txtSendTo04.Text.Trim
        sSendTo(5) = txtSendTo05.Text.Trim
        sSendTo(6) = txtSendTo06.Text.Trim
        sSendTo(7) = txtSendTo07.Text.Trim
        sSendTo(8) = txtSendTo08.Text.Trim

        Dim intCNT As Integer
        ' The shared array is written only after every box has been read into the local buffer.
        For intCNT = 1 To GC_SENDTO_MAX
            G_SendTo(intCNT) = sSendTo(intCNT)
        Next

        Return 0

    End Function

    Private Sub FrmSENDTO_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FrmSENDTO_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ｱｲｺﾝの設定
        Me.Icon = G_MyIcon

        '画面の中央位置
        DoCenterForm(Me)

        ' 画面の初期化処理 
        DoInitScreen()

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Edits are discarded because G_SendTo is only written on OK.
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        ' Blocks repeated clicks; it is re-enabled only when the input check fails, since success
        ' closes the form.
        btnOK.Enabled = False

        ' 画面入力情報を取得
        Dim intRet As Integer = DoGetScreenData()
        ' 入力チェック
        If intRet <> 0 Then
            btnOK.Enabled = True
            Exit Sub
        End If

        ' ファイルに保存
        DoSaveMailSendToInf()

        Me.Close()

    End Sub

End Class
