Public Class FrmPopupOshirase

    '************************************************************
    '　概要　　：画面初期表示処理
    '************************************************************
    Public Sub DoInitScreen()

        Me.txtMsg.Text = ""

    End Sub

    '************************************************************
    '　概要　　：メッセージ内容表示処理
    '************************************************************
    Private Sub DoDispMsg()

        Dim sSetMsg As String

        If DoRetQueueDAT0Cnt() > 0 Then
            sSetMsg = DoGetQueueDAT0()
            ' An empty message is skipped and the previous text stays.
            If sSetMsg = "" Then
                GoTo DoPassReturn
            End If

            Me.txtMsg.Text = sSetMsg

        ElseIf Me.txtMsg.Text = "" Then
            ' Closes only when the queue is empty and nothing has been shown; once a message is
            ' displayed, only OK closes the window.
            Me.Close()
        End If

DoPassReturn:
    End Sub

    '************************************************************
    '　概要　　：OKボタンクリック
    '************************************************************
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Stop the timer first so no further tick runs DoDispMsg.
        Me.tmrDisp.Enabled = False
        Me.Close()
    End Sub

    '************************************************************
    '　概要　　：メッセージ表示用タイマー処理
    '************************************************************
    Private Sub tmrDisp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDisp.Tick
        Call DoDispMsg()
    End Sub

    Private Sub FrmPopupOshirase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        KSPCenterForm(Me)

        Me.TopMost = True

        ' Clear the designer sample text before the timer starts, so an empty queue closes the
        ' window.
        Call DoInitScreen()

        ' 1000 ms, so at most one message a second.
        Me.tmrDisp.Interval = 1000
        Me.tmrDisp.Enabled = True

    End Sub
End Class
