' A settings dialog that loads the FTP connection values and the daily auto-run time from shared
' globals into its controls, checks them and writes them back. OK runs DoGetScreenData and then
' DoSaveFTPInf, and sets G_IF_SUBFORMRESULT to 1 so the caller can see that something was saved.
' The test-upload button also checks a date and a channel number, then raises G_FTP_RequestFlag to
' 1 for other code to act on, and closes the form through the Cancel button.
Option Explicit On

Public Class FrmFTPSet

    '自動実施時分
    Dim Loc_AutoHour As Integer = 0
    Dim Loc_AutoMinu As Integer = 0

    'TEST
    Dim Loc_YYYY As Integer = 0
    Dim Loc_MM As Integer = 0
    Dim Loc_DD As Integer = 0
    Dim Loc_CHNO As Integer = 0


    ''' <summary>
    ''' Only one FTP type is offered and both it and the WinSCP box are disabled, so their stored
    ''' values pass back to the globals unchanged on OK.
    ''' </summary>
    Private Sub DoInitScreen()

        'FTP種別
        cmbFTPType.Items.Clear()
        cmbFTPType.Items.Add("FTP")
        cmbFTPType.SelectedIndex = 0
        cmbFTPType.Enabled = False
        'WinSCP使用
        If G_FTP_UseWinSCP = 0 Then
            chkUseWinSCP.Checked = False
        Else
            chkUseWinSCP.Checked = True
        End If
        chkUseWinSCP.Enabled = False

        txtHostName.Text = G_FTP_HostName
        txtUserID.Text = G_FTP_UserID
        txtPassword.Text = G_FTP_Password
        Loc_AutoHour = G_FTP_AutoHour
        Loc_AutoMinu = G_FTP_AutoMinu

        'chkTimeAutoExe

        If G_FTP_AutoWithTime = 0 Then
            chkTimeAutoExe.Checked = False
        Else
            chkTimeAutoExe.Checked = True
        End If


        '自動時差ない場合は 0:0として表示する。
        If Loc_AutoHour < 0 Or Loc_AutoHour > 23 Then
            Loc_AutoHour = 0
        End If
        If Loc_AutoMinu < 0 Or Loc_AutoMinu > 59 Then
            Loc_AutoMinu = 0
        End If

        txtHour.Text = Loc_AutoHour.ToString
        txtMinute.Text = Loc_AutoMinu.ToString

        ' The test date defaults to today and the channel to 1 each time the form opens.
        Loc_YYYY = Today.Year
        Loc_MM = Today.Month
        Loc_DD = Today.Day
        Loc_CHNO = 1
        txtTESTYYYY.Text = Loc_YYYY.ToString
        txtTESTMM.Text = Loc_MM.ToString
        txtTESTDD.Text = Loc_DD.ToString
        txtTESTCHNO.Text = Loc_CHNO.ToString


    End Sub

    Private Function DoGetScreenData() As Integer


        ' Val reads only the leading number, and CInt rounds to the nearest integer. For example,
        ' "12ab" gives 12, an empty box gives 0, and "7.6" gives 8. A number past the range is
        ' first cut to -1 or 99, so a long digit string fails the check below instead of CInt.
        Loc_AutoHour = CInt(Math.Min(Math.Max(Val(txtHour.Text.Trim), -1), 99))
        Loc_AutoMinu = CInt(Math.Min(Math.Max(Val(txtMinute.Text.Trim), -1), 99))
        '自動時差ない場合は 0:0
        If Loc_AutoHour < 0 Or Loc_AutoHour > 23 Then
            DoDispErr1()
            txtHour.Focus()
            Return -1
        End If
        If Loc_AutoMinu < 0 Or Loc_AutoMinu > 59 Then
            DoDispErr1()
            txtMinute.Focus()
            Return -1
        End If


        G_FTP_HostName = txtHostName.Text
        G_FTP_UserID = txtUserID.Text
        G_FTP_Password = txtPassword.Text

        'WinSCP使用
        If chkUseWinSCP.Checked = True Then
            G_FTP_UseWinSCP = 1
        Else
            G_FTP_UseWinSCP = 0
        End If

        'chkTimeAutoExe
        If chkTimeAutoExe.Checked = True Then
            G_FTP_AutoWithTime = 1
        Else
            G_FTP_AutoWithTime = 0
        End If

        G_FTP_AutoHour = Loc_AutoHour
        G_FTP_AutoMinu = Loc_AutoMinu

        Return 0

    End Function

    ''' <summary>
    ''' Returns 0 when all four test fields pass and -1 on the first that fails, with focus moved to
    ''' that box.
    ''' </summary>
    Private Function DoGetScreenData2() As Integer

        Dim WRK_Int As Integer

        WRK_Int = -1

        ' The trimmed text is written back, so the boxes show exactly what Val parses.
        txtTESTYYYY.Text = txtTESTYYYY.Text.Trim()
        txtTESTMM.Text = txtTESTMM.Text.Trim
        txtTESTDD.Text = txtTESTDD.Text.Trim
        txtTESTCHNO.Text = txtTESTCHNO.Text.Trim


        Loc_YYYY = CInt(Val(txtTESTYYYY.Text))
        Loc_MM = CInt(Val(txtTESTMM.Text))
        Loc_DD = CInt(Val(txtTESTDD.Text))
        Loc_CHNO = CInt(Val(txtTESTCHNO.Text))

        If Loc_YYYY < 0 Then
            DoDispErr1()
            txtTESTYYYY.Focus()
            Return WRK_Int
        End If

        If Loc_MM < 1 Or Loc_MM > 12 Then
            DoDispErr1()
            txtTESTMM.Focus()
            Return WRK_Int
        End If

        ' Day is checked only as 1 to 31, not against the chosen month.
        If Loc_DD < 1 Or Loc_DD > 31 Then
            DoDispErr1()
            txtTESTDD.Focus()
            Return WRK_Int
        End If

        ' Valid channels run from 1 to G_NumKOKI; if G_NumKOKI is below 1, every value is
        ' rejected.
        If Loc_CHNO < 1 Or Loc_CHNO > G_NumKOKI Then
            DoDispErr1()
            txtTESTCHNO.Focus()
            Return WRK_Int
        End If

        Return 0

    End Function


    Private Sub DoDispErr1()

        MsgBox("正しい値を入れてください。", MsgBoxStyle.Exclamation, Me.Text)

    End Sub

    Private Sub TextBox_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUserID.KeyDown, txtPassword.KeyDown, txtHostName.KeyDown
        Select Case e.KeyCode
            ' Enter and Down move focus to the next control, and Up moves it back with Shift+Tab;
            ' Escape is caught but does nothing.
            Case Keys.Enter, Keys.Down
                SendKeys.Send("{TAB}")

            Case Keys.Up
                SendKeys.Send("+{TAB}")

            Case Keys.Escape

        End Select
    End Sub

    Private Sub TextBoxHankaku_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserID.KeyPress, txtPassword.KeyPress, txtHostName.KeyPress

        '全角文字をチェック　全角の場合、keypress event の Handledプロパティが Trueになる
        Dim WRK_KeyChar As Char
        WRK_KeyChar = ModTools.fncCheckChrHankaku(e.KeyChar)

        ' A Chr(0) result from fncCheckChrHankaku drops the keystroke; otherwise the key goes
        ' through as typed, not as the returned character.
        If WRK_KeyChar = Chr(0) Then
            e.Handled = True
        Else
            e.Handled = False
        End If
    End Sub

    Private Sub Form_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            ' F1–F4 and F10 are swallowed, while F6 and F9 both act as Cancel.
            Case Keys.F1
                e.Handled = True
            Case Keys.F2
                e.Handled = True

            Case Keys.F3
                e.Handled = True

            Case Keys.F4
                e.Handled = True

            Case Keys.F6
                btnCancel.PerformClick()
                e.Handled = True

            Case Keys.F9
                btnCancel.PerformClick()
                e.Handled = True

            Case Keys.F10
                e.Handled = True

        End Select

    End Sub

    Private Sub FrmFTPSet_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    Private Sub FrmFTPSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = G_MyIcon
        'timerは止めておく
        tmrCHECKFTP.Interval = 2000
        tmrCHECKFTP.Enabled = False
        ' The result is reset to 0 here, so it stays 0 unless OK or the test upload succeeds.
        G_IF_SUBFORMRESULT = 0

        Call DoCenterForm(Me)
        Call DoInitScreen()
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' On a validation error the form stays open and nothing is saved.
        If DoGetScreenData() <> 0 Then
            Exit Sub
        End If

        Call DoSaveFTPInf()
        G_IF_SUBFORMRESULT = 1
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub tmrCHECKFTP_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrCHECKFTP.Tick

        ' The test button is enabled again once G_FTP_RequestFlag goes back to 0; the timer checks
        ' this every 2 seconds.
        If G_FTP_RequestFlag = 0 Then
            btnTESTUpload.Enabled = True
        Else
            btnTESTUpload.Enabled = False
        End If
    End Sub

    Private Sub btnTESTUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTESTUpload.Click
        Dim WRK_Int As Integer

        ' The settings are checked and copied to the globals first; if the test fields then fail,
        ' those globals stay updated but DoSaveFTPInf is not called.
        WRK_Int = DoGetScreenData()
        If WRK_Int <> 0 Then
            Exit Sub
        End If
        WRK_Int = DoGetScreenData2()
        If WRK_Int <> 0 Then
            Exit Sub
        End If

        Call DoSaveFTPInf()

        G_IF_SUBFORMRESULT = 1

        btnTESTUpload.Enabled = False

        ' The flag is raised only after the settings are saved, so whatever handles the request
        ' reads the new values.
        G_FTP_RequestFlag = 1
        tmrCHECKFTP.Enabled = True

        If btnCancel.Enabled = True Then
            btnCancel.PerformClick()
        End If

    End Sub

End Class
