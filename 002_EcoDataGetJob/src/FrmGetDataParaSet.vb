''' <summary>
''' The receive parameters: the reply timeout (entered in seconds, kept in 100 ms ticks), the
''' retries before a day is skipped and the most skips of a run.
''' </summary>
Public Class FrmGetDataParaSet

    Private Sub FrmGetDataParaSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = G_MyIcon
        G_IF_SUBFORMRESULT = 0
        DoCenterForm(Me)
        ' The stored value is in 100 ms ticks and is shown in whole seconds by integer division.
        ' For example, 35 ticks show as 3, and saving again stores 30.
        Me.txtTimeOut.Text = (G_Recv_TimeOut_Cnt \ 10).ToString
        Me.txtRetryCntToSkip.Text = G_RecvData_RetryCntToSkip.ToString
        Me.txtRetrySkipMaxCnt.Text = G_RecvData_RetrySkipMaxCnt.ToString
    End Sub

    ''' <summary>
    ''' All three boxes are read before any check. The first value out of range shows the message,
    ''' gets focus and returns -1 with no global changed. Only when all pass are the three stored
    ''' together.
    ''' </summary>
    Private Function DoGetScreenData() As Integer
        Dim iTimeOut As Integer, iRetry As Integer, iSkipMax As Integer

        DoGetScreenData = -1
        ' Val reads leading digits and stops at the first other character. Empty text gives 0,
        ' which fails the timeout check but passes the retry and skip checks.
        iTimeOut = Val(Me.txtTimeOut.Text.Trim)
        iRetry = Val(Me.txtRetryCntToSkip.Text.Trim)
        iSkipMax = Val(Me.txtRetrySkipMaxCnt.Text.Trim)

        If iTimeOut < 1 Or iTimeOut > 99 Then
            DoDispErr1()
            Me.txtTimeOut.Focus()
            Exit Function
        End If
        If iRetry < 0 Or iRetry > 99 Then
            DoDispErr1()
            Me.txtRetryCntToSkip.Focus()
            Exit Function
        End If
        If iSkipMax < 0 Or iSkipMax > 999 Then
            DoDispErr1()
            Me.txtRetrySkipMaxCnt.Focus()
            Exit Function
        End If

        ' Seconds become 100 ms ticks: 5 s is stored as 50.
        G_Recv_TimeOut_Cnt = iTimeOut * 10
        G_RecvData_RetryCntToSkip = iRetry
        G_RecvData_RetrySkipMaxCnt = iSkipMax
        Return 0
    End Function

    Private Sub DoDispErr1()
        MsgBox("正しい値を入れてください。", MsgBoxStyle.Exclamation, Me.Text)
    End Sub

    Private Sub TextBoxInt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
           Handles txtTimeOut.KeyPress, txtRetryCntToSkip.KeyPress, txtRetrySkipMaxCnt.KeyPress
        ' A key is dropped when fncCheckChrInt gives ChrW(0) for it; other keys pass to the box.
        e.Handled = (ModTools.fncCheckChrInt(e.KeyChar) = ChrW(0))
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If DoGetScreenData() <> 0 Then
            Exit Sub
        End If
        Call DoSaveGetDataParaSet()
        G_IF_SUBFORMRESULT = 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
