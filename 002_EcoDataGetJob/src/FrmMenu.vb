Imports EcoDataGetJob.Logging
Imports EcoDataGetJob.ModMain
Imports EcoDataGetJob.KSPBAS1
Imports EcoDataGetJob.ModMenuJob
Imports EcoDataGetJob.ModOsirase

Public Class FrmMenu
    ''' <summary>
    ''' Non-zero means the first activation has not yet been handled.
    ''' </summary>
    Dim Loc_FirstTime As Long

#Region "画面時に実行する処理"

    Private Sub DoDispScreen()
        btnMenuJob01.Text = G_MenuJobTitle(1)
        btnMenuJob02.Text = G_MenuJobTitle(2)
        btnMenuJob03.Text = G_MenuJobTitle(3)
        btnMenuJob04.Text = G_MenuJobTitle(4)
        btnMenuJob05.Text = G_MenuJobTitle(5)
        btnMenuJob06.Text = G_MenuJobTitle(6)
        btnMenuJob07.Text = G_MenuJobTitle(7)
        btnMenuJob08.Text = G_MenuJobTitle(8)
        btnMenuJob09.Text = G_MenuJobTitle(9)
        btnMenuJob10.Text = G_MenuJobTitle(10)

        ' Indexes 1 to 10 map one-to-one to btnMenuJob01 to btnMenuJob10, so both arrays must hold
        ' index 10.
        For i As Integer = 1 To GC_MENUJOBMAX
            ' A button is enabled only when its title is non-empty and its job string is longer
            ' than 5 characters. And does not short-circuit, so G_MenuJob(i) is read even when the
            ' title is empty.
            If G_MenuJobTitle(i).Length > 0 And G_MenuJob(i).Length > 5 Then
                DoEnableDisableMenuButton(i, True)
            Else
                DoEnableDisableMenuButton(i, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A job number outside 1 to 10 matches no case and changes nothing.
    ''' </summary>
    Private Sub DoEnableDisableMenuButton(intJobNo As Integer, bEnableDisable As Boolean)
        Select Case intJobNo
            Case 1
                btnMenuJob01.Enabled = bEnableDisable
            Case 2
                btnMenuJob02.Enabled = bEnableDisable
            Case 3
                btnMenuJob03.Enabled = bEnableDisable
            Case 4
                btnMenuJob04.Enabled = bEnableDisable
            Case 5
                btnMenuJob05.Enabled = bEnableDisable
            Case 6
                btnMenuJob06.Enabled = bEnableDisable
            Case 7
                btnMenuJob07.Enabled = bEnableDisable
            Case 8
                btnMenuJob08.Enabled = bEnableDisable
            Case 9
                btnMenuJob09.Enabled = bEnableDisable
            Case 10
                btnMenuJob10.Enabled = bEnableDisable
        End Select
    End Sub

#End Region

#Region "メニュージョブボタン押下処理"

    Private Sub btnMenuJob01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuJob01.Click
        '押下ボタンのジョブ番号
        Dim intJobNo As Integer = 1

        ' Remote mode is read at click time, so the check box state at the moment of the click
        ' decides the mode.
        Call DoJobMenu(intJobNo, chkRemote.Checked, Me.Text)
    End Sub

    Private Sub btnMenuJob02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuJob02.Click
        '押下ボタンのジョブ番号
        Dim intJobNo As Integer = 2

        Call DoJobMenu(intJobNo, chkRemote.Checked, Me.Text)
    End Sub

    Private Sub btnMenuJob03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuJob03.Click
        '押下ボタンのジョブ番号
        Dim intJobNo As Integer = 3

        Call DoJobMenu(intJobNo, chkRemote.Checked, Me.Text)
    End Sub

    Private Sub btnMenuJob04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuJob04.Click
        '押下ボタンのジョブ番号
        Dim intJobNo As Integer = 4

        Call DoJobMenu(intJobNo, chkRemote.Checked, Me.Text)
    End Sub

    Private Sub btnMenuJob05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuJob05.Click
        '押下ボタンのジョブ番号
        Dim intJobNo As Integer = 5

        Call DoJobMenu(intJobNo, chkRemote.Checked, Me.Text)
    End Sub

    Private Sub btnMenuJob06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuJob06.Click
        '押下ボタンのジョブ番号
        Dim intJobNo As Integer = 6

        Call DoJobMenu(intJobNo, chkRemote.Checked, Me.Text)
    End Sub

    Private Sub btnMenuJob07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuJob07.Click
        '押下ボタンのジョブ番号
        Dim intJobNo As Integer = 7

        Call DoJobMenu(intJobNo, chkRemote.Checked, Me.Text)
    End Sub

    Private Sub btnMenuJob08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuJob08.Click
        '押下ボタンのジョブ番号
        Dim intJobNo As Integer = 8

        Call DoJobMenu(intJobNo, chkRemote.Checked, Me.Text)
    End Sub

    Private Sub btnMenuJob09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuJob09.Click
        '押下ボタンのジョブ番号
        Dim intJobNo As Integer = 9

        Call DoJobMenu(intJobNo, chkRemote.Checked, Me.Text)
    End Sub

    Private Sub btnMenuJob10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMenuJob10.Click
        '押下ボタンのジョブ番号
        Dim intJobNo As Integer = 10

        Call DoJobMenu(intJobNo, chkRemote.Checked, Me.Text)
    End Sub

#End Region

#Region "シャットダウン/リブートボタン押下処理"

    Private Sub btnShutdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShutdown.Click
        'ライセンスチェック
        If ModLicense.DoLicenseDOFUNCCHECK(ModLicense.GC_LICENSE_BUNRUI1, ModLicense.GC_LICENSE_USEMSGBOX) <> 0 Then
            KSPWrite_Logging(G_MyLOGLevelNow, 2, ModLicense.GC_NOLICENSE_MSG)
            Exit Sub
        End If

        ' The button stays disabled while DoJobMenu runs and is re-enabled when it returns, so it
        ' also comes back on after a failed run.
        btnShutdown.Enabled = False
        ' Job number 99 lies outside the 1 to 10 range used by the menu buttons; the reboot
        ' handler uses 98.
        Call DoJobMenu(99, chkRemote.Checked, Me.Text)
        btnShutdown.Enabled = True
    End Sub

    Private Sub btnReboot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReboot.Click
        'ライセンスチェック
        If ModLicense.DoLicenseDOFUNCCHECK(ModLicense.GC_LICENSE_BUNRUI1, ModLicense.GC_LICENSE_USEMSGBOX) <> 0 Then
            KSPWrite_Logging(G_MyLOGLevelNow, 2, ModLicense.GC_NOLICENSE_MSG)
            Exit Sub
        End If

        btnReboot.Enabled = False
        Call DoJobMenu(98, chkRemote.Checked, Me.Text)
        btnReboot.Enabled = True
    End Sub

#End Region

#Region "戻るボタン押下処理"

    Private Sub btnReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReturn.Click
        Me.Close()
    End Sub

#End Region


    Private Sub btnRemoteShutDown_Click(sender As Object, e As EventArgs) Handles btnRemoteShutDown.Click
        Dim strHostNameIP As String

        ' Input is trimmed, so whitespace-only input is rejected like empty input.
        strHostNameIP = txtHostName.Text.Trim()
        If strHostNameIP = "" Then
            MsgBox("ホストネームを指定してください。", MsgBoxStyle.OkOnly, Me.Text)
            txtHostName.Focus()
            Exit Sub
        End If

        If MsgBox("[" & strHostNameIP & "]をシャットダウンしますか。", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
            KSPWOLvb.KSPWOLShutdownPC(strHostNameIP)
        End If
    End Sub

    Private Sub btnWakeUp_Click(sender As Object, e As EventArgs) Handles btnWakeUp.Click
        Dim strHostNameIP As String
        Dim strMACAdr As String

        strHostNameIP = txtHostName.Text.Trim()
        strMACAdr = txtMACAdr.Text.Trim()
        ' The host or IP is required as well as the MAC address. Both are passed through as typed
        ' apart from trimming, with no format check here.
        If strHostNameIP = "" Then
            MsgBox("IPアドレスを指定してください。", MsgBoxStyle.OkOnly, Me.Text)
            txtHostName.Focus()
            Exit Sub
        End If
        If strMACAdr = "" Then
            MsgBox("MACアドレスを指定してください。", MsgBoxStyle.OkOnly, Me.Text)
            txtMACAdr.Focus()
            Exit Sub
        End If

        If MsgBox("[" & strHostNameIP & "]を起動しますか。(Wakeup On LAN)", MsgBoxStyle.YesNo, Me.Text) = MsgBoxResult.Yes Then
            KSPWOLvb.KSPWOLSendMagicPacket(strHostNameIP, strMACAdr)
        End If
    End Sub

#Region "フォーム起動時の処理"

    Private Sub FrmMenu_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activated fires every time the form regains focus. Loc_FirstTime is set to 1 in Load, so
        ' the window state is applied only on the first activation.
        If Loc_FirstTime <> 0 Then
            Loc_FirstTime = 0
            ' 0 minimizes, 1 keeps the designed size, and any other value maximizes.
            Select Case G_WinMaximizeFlag
                Case 0
                    Me.WindowState = FormWindowState.Minimized
                Case 1
                Case Else
                    Me.WindowState = FormWindowState.Maximized
            End Select
        End If
    End Sub

    Private Sub FrmMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Loc_FirstTime = 1
        '-------------------------------------------------
        'フォームを中央に表示する。
        '-------------------------------------------------
        Call KSPCenterForm(Me)
        '-------------------------------------------------
        'カレントディレクトリ設定
        '-------------------------------------------------
        Call KSPSetCurrentDirToMyAppDir()

        ' Titles and enabled states are set once at load and are not refreshed when the form is
        ' reactivated.
        Call DoDispScreen()
    End Sub

#End Region

End Class
