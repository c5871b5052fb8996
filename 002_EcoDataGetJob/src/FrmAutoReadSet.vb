' Lets the user choose what is collected automatically, the date range, a daily time window and
' the KOKI count, loading these from shared globals and writing them back. Load resets
' G_IF_SUBFORMRESULT to 0, centres the form and fills the controls from the globals. OK validates
' every field, and only then updates the globals, calls the save routines, resets the completion
' flag, sets the result to 1 and closes. Cancel, F6 and F9 close without saving. Key handlers turn
' Enter and Down into Tab and Up into Shift+Tab, so the fields can be worked through from the
' keyboard.
Imports EcoDataGetJob.ModBeLinksProtocol
Imports EcoDataGetJob.ModTools
Imports EcoDataGetJob.ModDemandWatch
Imports EcoDataGetJob.ModLaunchDataGetJob
Imports EcoDataGetJob.ModIF
Imports EcoDataGetJob.ModSETTEIFileOpe

Public Class FrmAutoReadSet

    Private Sub DoInitScreen()
        ' 自動取得内容
        Me.cmbAuto.Items.Clear()
        Me.cmbAuto.Items.Add("なし")
        Me.cmbAuto.Items.Add("デマンド")
        Me.cmbAuto.Items.Add("エコデータ")
        Me.cmbAuto.Items.Add("デマンド＆エコ")
        ' A stored index outside the four items is clamped to 0 ("なし"), so SelectedIndex is never
        ' given a value the combo cannot hold.
        If G_AutoCollectSelectJob < 0 Or G_AutoCollectSelectJob > 3 Then
            G_AutoCollectSelectJob = 0
        End If
        Me.cmbAuto.SelectedIndex = G_AutoCollectSelectJob
        '自動取得範囲
        Me.cmbAutoDayRange.Items.Clear()
        Me.cmbAutoDayRange.Items.Add("なし")
        Me.cmbAutoDayRange.Items.Add("前日のみ")
        Me.cmbAutoDayRange.Items.Add("前月")
        Me.cmbAutoDayRange.Items.Add("前月初日～前日")
        If G_AutoCollectSelectDayRange < 0 Or G_AutoCollectSelectDayRange > 3 Then
            G_AutoCollectSelectDayRange = 0
        End If
        Me.cmbAutoDayRange.SelectedIndex = G_AutoCollectSelectDayRange
        ' 時間範囲
        Me.txtHourFr.Text = G_TIMESPECIFIED_HOURFR.ToString("00")
        Me.txtMinuFr.Text = G_TIMESPECIFIED_MINUFR.ToString("00")
        Me.txtHourTo.Text = G_TIMESPECIFIED_HOURTO.ToString("00")
        Me.txtMinuTo.Text = G_TIMESPECIFIED_MINUTO.ToString("00")
        ' 子機数
        Me.txtNumKOKI.Text = G_NumKOKI.ToString
    End Sub

    Private Function DoGetScreenData() As Integer

        Dim iTimeFr As Integer, iHourFr As Integer, iHourTo As Integer, iMinuFr As Integer, iMinuTo As Integer, iNumKOKI As Integer
        Dim iTimeTo As Integer

        ' -1 means failure and is what every early Exit Function returns; only the final Return 0
        ' signals success.
        DoGetScreenData = -1

        ' The trimmed text is written back so the boxes show exactly what gets parsed.
        Me.txtHourFr.Text = Me.txtHourFr.Text.Trim
        Me.txtMinuFr.Text = Me.txtMinuFr.Text.Trim
        Me.txtHourTo.Text = Me.txtHourTo.Text.Trim
        Me.txtMinuTo.Text = Me.txtMinuTo.Text.Trim
        Me.txtNumKOKI.Text = Me.txtNumKOKI.Text.Trim

        ' Val reads leading digits and yields 0 for blank or non-numeric text, so an empty box
        ' passes the range checks as 0.
        iHourFr = Val(Me.txtHourFr.Text)
        iMinuFr = Val(Me.txtMinuFr.Text)
        iHourTo = Val(Me.txtHourTo.Text)
        iMinuTo = Val(Me.txtMinuTo.Text)
        iNumKOKI = Val(Me.txtNumKOKI.Text)

        ' Checks run in field order and stop at the first failure, focusing the offending box so
        ' the user can correct it.
        If iHourFr < 0 Or iHourFr > 23 Then
            DoDispErr1()
            Me.txtHourFr.Focus()
            Exit Function
        End If
        If iMinuFr < 0 Or iMinuFr > 59 Then
            DoDispErr1()
            Me.txtMinuFr.Focus()
            Exit Function
        End If
        If iHourTo < 0 Or iHourTo > 23 Then
            DoDispErr1()
            Me.txtHourTo.Focus()
            Exit Function
        End If
        If iMinuTo < 0 Or iMinuTo > 59 Then
            DoDispErr1()
            Me.txtMinuTo.Focus()
            Exit Function
        End If
        If iNumKOKI < 0 Or iNumKOKI > GC_NumKOKIMax Then
            DoDispErr1()
            Me.txtNumKOKI.Focus()
            Exit Function
        End If

        ' Both ends become minutes since midnight, e.g. 08:30 gives 510 and 17:00 gives 1020.
        iTimeFr = (iHourFr * 60) + iMinuFr
        iTimeTo = (iHourTo * 60) + iMinuTo

        ' The window must be non-empty and within one day. For example, 22:00 to 02:00 gives 1320
        ' >= 120 and is rejected, and equal times are rejected too.
        If iTimeFr >= iTimeTo Then
            DoDispErr1()
            Me.txtHourFr.Focus()
            Exit Function
        End If

        ' Globals change only after every check passes, so a failed OK leaves the previous
        ' settings intact.
        G_TIMESPECIFIED_HOURFR = iHourFr
        G_TIMESPECIFIED_MINUFR = iMinuFr
        G_TIMESPECIFIED_HOURTO = iHourTo
        G_TIMESPECIFIED_MINUTO = iMinuTo
        G_NumKOKI = iNumKOKI

        ' The combo indices are stored as the job and day-range codes, relying on the item order
        ' added in DoInitScreen.
        G_AutoCollectSelectJob = Me.cmbAuto.SelectedIndex
        G_AutoCollectSelectDayRange = Me.cmbAutoDayRange.SelectedIndex

        Return 0

    End Function

    Private Sub DoDispErr1()

        MsgBox("正しい値を入れてください。", MsgBoxStyle.Exclamation, Me.Text)

    End Sub

    ''' <summary>
    ''' Enter and Down move focus forward with a simulated Tab, and Up moves back with Shift+Tab.
    ''' Escape is matched but does nothing.
    ''' </summary>
    Private Sub cmbAuto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAuto.KeyDown

        Select Case e.KeyCode

            Case Keys.Enter, Keys.Down
                SendKeys.Send("{TAB}")

            Case Keys.Up
                SendKeys.Send("+{TAB}")

            Case Keys.Escape
        End Select

    End Sub

    Private Sub cmbAutoDayRange_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAutoDayRange.KeyDown

        Select Case e.KeyCode

            Case Keys.Enter, Keys.Down
                SendKeys.Send("{TAB}")

            Case Keys.Up
                SendKeys.Send("+{TAB}")

            Case Keys.Escape
        End Select

    End Sub

    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles txtHourFr.KeyDown, txtMinuFr.KeyDown, txtHourTo.KeyDown, txtMinuTo.KeyDown, txtNumKOKI.KeyDown

        Select Case e.KeyCode

            Case Keys.Enter, Keys.Down
                SendKeys.Send("{TAB}")

            Case Keys.Up
                SendKeys.Send("+{TAB}")

            Case Keys.Escape
        End Select

    End Sub

    ''' <summary>
    ''' Each typed character goes through ModTools.fncCheckChrInt. A ChrW(0) result discards the
    ''' keystroke; anything else lets it through.
    ''' </summary>
    Private Sub TextBoxInt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
           Handles txtHourFr.KeyPress, txtMinuFr.KeyPress, txtHourTo.KeyPress, txtMinuTo.KeyPress, txtNumKOKI.KeyPress

        Dim cRetChrInt As Char

        cRetChrInt = ModTools.fncCheckChrInt(e.KeyChar)

        If cRetChrInt = ChrW(0) Then
            e.Handled = True    '入力文字を無効にする
        Else
            e.Handled = False
        End If

    End Sub

    ''' <summary>
    ''' F1 to F4 and F10 are swallowed with no action, while F6 and F9 both trigger the Cancel
    ''' button.
    ''' </summary>
    Private Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.F1
                e.Handled = True
            Case Keys.F2
                e.Handled = True
            Case Keys.F3
                e.Handled = True
            Case Keys.F4
                e.Handled = True
            Case Keys.F6
                Me.btnCancel.PerformClick()
                e.Handled = True
            Case Keys.F9
                Me.btnCancel.PerformClick()
                e.Handled = True
            Case Keys.F10
                e.Handled = True
        End Select

    End Sub

    Private Sub FrmAutoReadSet_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub FrmAutoReadSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Icon = G_MyIcon
        ' Reset on every open so that a caller reading the result after close sees 1 only when OK
        ' completed.
        G_IF_SUBFORMRESULT = 0
        DoCenterForm(Me)
        DoInitScreen()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' If validation fails, the form stays open and nothing is saved.
        If DoGetScreenData() <> 0 Then
            Exit Sub
        End If

        ' The save routines run after DoGetScreenData has updated the globals they persist.
        Call DoSaveAutoDataGetSet()
        Call DoSaveNumKOKI()

        Call DoResetAutoDataGetCompleteFlag()   ' データ自動取得完了フラグリセット

        G_IF_SUBFORMRESULT = 1

        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Closes without touching the globals, leaving G_IF_SUBFORMRESULT at the 0 set in Load.
        Me.Close()

    End Sub

End Class
