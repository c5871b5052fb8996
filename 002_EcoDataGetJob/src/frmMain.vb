''' <summary>
''' Runs a small clock window pinned to the bottom-right of the primary screen and, through its
''' timers, drives the program's periodic work. Form_Load runs the shared initialisation, starts the
''' UDP receiver and the launcher, then arms the one-shot tmrOneStop, which starts the periodic
''' timers. Most timers do no work themselves: each writes the sentinel C_EVENT into a hidden text
''' box only when that box is empty. The box's TextChanged handler then does the task (clock redraw,
''' ticker scroll, event checks, news download, schedule jobs, FTP upload, automatic data
''' collection) and clears the box, which raises TextChanged again with an empty value that returns
''' at once. Menu items check the license and then open modal setting dialogs, and the handlers read
''' their settings from G_ globals on every tick.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Filled in Form_Load from fncGetMyPath and made the current directory, so later relative
    ''' paths resolve against the program folder.
    ''' </summary>
    Private MyPrgPath As String = ""

    ''' <summary>
    ''' Drag anchor: subInitDisp stores the form's screen position here, but MouseDown overwrites it
    ''' with the pointer offset inside the pressed control, which is what MouseMove subtracts.
    ''' </summary>
    Private Form_X As Integer
    Private Form_Y As Integer
    Private tmpDate As Date
    ''' <summary>
    ''' Starts at -1, which G_OshiraseDispSet never equals on the first tmrDisp tick, so that tick
    ''' always applies the show/hide state.
    ''' </summary>
    Private Loc_OshiraseDispSetFormer As Integer = -1

    ''' <summary>
    ''' Tick counters that tmrDisp compares with G_CheckIntervalCount for the clock and
    ''' G_TeropIntervalCount for the ticker, and tmrHTTPGET compares with G_HTTPGETTimerCount; each
    ''' goes back to 0 when it fires.
    ''' </summary>
    Private LocTimerCnt As Integer = 0
    Private LocTeropTimerCnt As Integer = 0
    Private LocHTTPGETTimerCnt As Integer = 0

    ''' <summary>
    ''' One second, shared by tmrHTTPGET, tmrSendMail, tmrPOPUP, tmrLaunchDataGet and tmrFTPStart.
    ''' </summary>
    Private Const C_AUTODATAGETTIMER_Interval As Integer = 1000
    ''' <summary>
    ''' Number of in-range tmrLaunchDataGet ticks between launcher runs, so with the one-second
    ''' interval DoLauncherJob runs about every 20 seconds inside the collection window.
    ''' </summary>
    Private Const C_AUTODATAGETTIMER_MaxCnt As Integer = 20
    Private Loc_AutoDataGetTimerCnt As Integer = 0 'データ自動取得タイマーカウンタ
    Private Loc_AutoDataGetOnTimeFlag As Integer = 0  'データ取得有効時間範囲フラグ
    ''' <summary>
    ''' -1 differs from both 0 and 1, so the first evaluation always counts as a change and resets
    ''' G_AutoDataGet_CompleteFlag.
    ''' </summary>
    Private Loc_AutoDataGetOnTimeFlag_FormerVal As Integer = -1 'データ取得有効時間範囲フラグ旧値

    Private Loc_MacAdr As String

    ''' <summary>
    ''' Sentinel written into the hidden event text boxes; handlers act only on this exact text and
    ''' clear any other non-empty text.
    ''' </summary>
    Private Const C_EVENT As String = "#####EVENT#####"
    Private Const C_Me As String = "EcoDataGetJob"

    ''' <summary>
    ''' Screen type that the current layout was built for; tmrDisp rebuilds the layout whenever
    ''' G_MYSCREENTYPE no longer matches it.
    ''' </summary>
    Private Loc_ScreenType As Integer = -1

#Region "初期表示サブ"

    ''' <summary>
    ''' Called at load and whenever the screen type changes, so a type change also moves the form
    ''' back to the corner and redraws the date and time.
    ''' </summary>
    Private Sub subInitDisp()

        Loc_ScreenType = G_MYSCREENTYPE

        ' The background image and size are set before positioning because Left and Top are
        ' computed from the new Width and Height.
        DoSetBackImage()

        DoSetSize()

        ' Places the form flush with the right and bottom edges of the working area, which
        ' excludes the taskbar.
        Me.Left = Screen.PrimaryScreen.WorkingArea.Right - Me.Width
        Me.Top = Screen.PrimaryScreen.WorkingArea.Bottom - Me.Height

        Form_X = Me.Left
        Form_Y = Me.Top

        'メインが表示されている場合(信号をだすフォームになる)
        tmpDate = Now
        ' Shows the time with its colon at once instead of leaving the labels empty until the
        ' first clock event.
        subDispDateTimeLabel(tmpDate)

        ' Only hides the form here; tmrDisp shows it again when G_OshiraseDispSet becomes
        ' non-zero.
        If G_OshiraseDispSet = 0 Then
            Me.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' A missing or unreadable image file is ignored and the current background image stays.
    ''' Image.FromFile keeps the file locked while the image is in use, so a replaced image is
    ''' disposed.
    ''' </summary>
    Private Sub DoSetBackImage()
        ' Taken before the load so it can be disposed after a successful replacement.
        Dim oldImage As Image = Me.BackgroundImage
        Try
            ' Types 2 and 3 each have their own PNG; every other value, including the initial -1,
            ' falls back to CLOCK.jpg.
            Select Case G_MYSCREENTYPE
                Case 2
                    Dim sFile As String = G_MyPath & "\CLOCK2S2.png"
                    Me.BackgroundImage = Image.FromFile(sFile)
                Case 3
                    Dim sFile As String = G_MyPath & "\CLOCK3S.png"
                    Me.BackgroundImage = Image.FromFile(sFile)
                Case Else
                    Dim sFile As String = G_MyPath & "\CLOCK.jpg"
                    Me.BackgroundImage = Image.FromFile(sFile)
            End Select
        Catch ex As Exception
        End Try
        ' After a failed load BackgroundImage is still oldImage, and the identity check keeps that
        ' displayed image from being disposed.
        If oldImage IsNot Nothing AndAlso oldImage IsNot Me.BackgroundImage Then oldImage.Dispose()
    End Sub

    ''' <summary>
    ''' An empty BASE entry leaves the back color from the designer unchanged.
    ''' </summary>
    Private Sub subSetColor()
        If iniColor.BASE <> "" Then
            BackColor = fncGetColorFromText(iniColor.BASE)
        End If
    End Sub

    ''' <summary>
    ''' Fixed pixel layouts matching each background image: types 2 and 3 use a green scheme and any
    ''' other value a gray scheme on a near-black ticker panel. The ticker panel is 241 pixels wide
    ''' in every case, and lblCompleteFlag shares the left edge of lblEventCount.
    ''' </summary>
    Private Sub DoSetSize()
        Select Case G_MYSCREENTYPE
            Case 2
                Me.Width = 293
                Me.Height = 134
                lblDate.Left = 84
                lblDate.Top = 27
                lblDate.Width = 116
                lblDate.Height = 13
                lblTime.Left = 68
                lblTime.Top = 42
                lblTime.Width = 145
                lblTime.Height = 44
                lblEventCount.Left = 220
                lblEventCount.Top = 71
                lblCompleteFlag.Left = 220
                lblCompleteFlag.Top = 28
                pnlTerop.Left = 17
                pnlTerop.Top = 98
                pnlTerop.Width = 241
                pnlTerop.Height = 18
                pnlTerop.BackColor = Color.Green
                lblEventCount.ForeColor = Color.Green
                lblDate.ForeColor = Color.Green
                lblTime.ForeColor = Color.Green
                lblMsg.ForeColor = Color.FromArgb(224, 224, 224)
            Case 3
                Me.Width = 293
                Me.Height = 149
                lblDate.Left = 83
                lblDate.Top = 37
                lblDate.Width = 116
                lblDate.Height = 13
                lblTime.Left = 69
                lblTime.Top = 53
                lblTime.Width = 145
                lblTime.Height = 44
                lblEventCount.Left = 220
                lblEventCount.Top = 81
                lblCompleteFlag.Left = 220
                lblCompleteFlag.Top = 38
                pnlTerop.Left = 18
                pnlTerop.Top = 112
                pnlTerop.Width = 241
                pnlTerop.Height = 18
                pnlTerop.BackColor = Color.Green
                lblEventCount.ForeColor = Color.Green
                lblDate.ForeColor = Color.Green
                lblTime.ForeColor = Color.Green
                lblMsg.ForeColor = Color.FromArgb(224, 224, 224)
            Case Else
                Me.Width = 268
                Me.Height = 144
                lblDate.Left = 64
                lblDate.Top = 22
                lblDate.Width = 116
                lblDate.Height = 13
                lblTime.Left = 52
                lblTime.Top = 41
                lblTime.Width = 145
                lblTime.Height = 44
                lblEventCount.Left = 191
                lblEventCount.Top = 71
                lblCompleteFlag.Left = 191
                lblCompleteFlag.Top = 25
                pnlTerop.Left = 7
                pnlTerop.Top = 107
                pnlTerop.Width = 241
                pnlTerop.Height = 18
                pnlTerop.BackColor = Color.FromArgb(16, 16, 16)
                lblEventCount.ForeColor = Color.Gray
                lblDate.ForeColor = Color.Gray
                lblTime.ForeColor = Color.Silver
                lblMsg.ForeColor = Color.FromArgb(224, 224, 224)
        End Select
    End Sub

#End Region

#Region "Form上ドラッグ処理"
    'FormのMouseDownイベント
    Private Sub frmMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, lblDate.MouseDown, lblTime.MouseDown
        ' While the button is held the pressed control keeps receiving MouseMove, so later e.X and
        ' e.Y share this origin and their difference is the drag distance.
        Form_X = e.X
        Form_Y = e.Y
    End Sub

    'FormのMouseMoveイベント
    Private Sub frmMain_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, lblDate.MouseMove, lblTime.MouseMove
        'マウスの左ボタンが押されている時のみ移動
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            'マウスが動いた相対距離だけ移動
            Me.Left = Me.Left + e.X - Form_X
            ' Example: pressed at (10, 5), then moved to (15, 7) gives a shift of 5 right and 2
            ' down; because the control moves with the form, the pointer returns to the same
            ' offset and the next move is again a small delta.
            Me.Top = Me.Top + e.Y - Form_Y
        End If
    End Sub

    ''' <summary>
    ''' A double-click opens the settings list directly, without the license check that the matching
    ''' menu item makes.
    ''' </summary>
    Private Sub frmMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick, lblDate.DoubleClick
        subDispSetList()
    End Sub
#End Region

    ''' <summary>
    ''' Closing raises FormClosed, which stops the timers and shuts down launched jobs.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub 設定内容表示ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 設定内容表示ToolStripMenuItem.Click
        ' Every menu handler below starts with this check: a non-zero result for
        ' GC_LICENSE_BUNRUI9 ends the handler without doing anything here.
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subDispSetList()
    End Sub

    Private Sub ジョブメニュー表示ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ジョブメニュー表示ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subJobMenu()
    End Sub

    Private Sub ジョブメニュー設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ジョブメニュー設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subJobMenuSet()
    End Sub

    Private Sub ランチャーメニュー設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ランチャーメニュー設定ToolStripMenuItem.Click

        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subLaunchJobSet()
    End Sub

    Private Sub スケジュールメニュー設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles スケジュールメニュー設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subScheduleJobSet()
    End Sub

    Private Sub イベント登録ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles イベント登録ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        Dim fsender As New frmEventSet()
        ' ShowDialog runs its own message loop, so this form's timers keep ticking and their event
        ' handlers keep running while the dialog is open.
        fsender.ShowDialog()
        fsender.Dispose()
    End Sub

    Private Sub イベント一覧ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles イベント一覧ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        Dim fsender As New frmEventList()
        fsender.ShowDialog()
        fsender.Dispose()
    End Sub

    Private Sub テロップ用基本設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles テロップ用基本設定ToolStripMenuItem.Click

        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subBaseTeropInfSetting()
    End Sub

    Private Sub メール送信音声ジョブ登録ToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles メール送信音声ジョブ登録ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subMailMusicJobMenu()
    End Sub

    Private Sub 基本設定ToolStripMenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 基本設定ToolStripMenuItem3.Click

        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subBaseInfSetting()
    End Sub

    Private Sub LANCOM選択ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LANCOM選択ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subCommSelect()
    End Sub

    Private Sub COM設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles COM設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subCOMMPORTSet()
    End Sub

    Private Sub LAN設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LAN設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subLANSet()
    End Sub

    Private Sub メール宛先設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles メール宛先設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subSENDTO()
    End Sub

    Private Sub 自動取得設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 自動取得設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subAutoDataGetSet()
    End Sub

    Private Sub 通信基本設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 通信基本設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subCommBaseInf()
    End Sub

    Private Sub FTP設定ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTP設定ToolStripMenuItem.Click
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If

        subFTPSet()
    End Sub

    Private Sub 子機有無セットToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 子機有無セットToolStripMenuItem.Click

        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI9) <> 0 Then
            Exit Sub
        End If
        subKOKIExistSet()
    End Sub


    ''' <summary>
    ''' Timers are stopped first so no new event is raised during shutdown, then UDP reception is
    ''' closed, and launched jobs are asked to close, waited for, and only then killed, which gives
    ''' them a chance to exit on their own.
    ''' </summary>
    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        tmrDisp.Enabled = False
        tmrSendMail.Enabled = False
        tmrHTTPGET.Enabled = False
        tmrPOPUP.Enabled = False
        tmrLaunchDataGet.Enabled = False

        KSPAsyncUDP.KSPUDP_Close()

        DoCloseLaunchJob()
        DoWaitUntilEndJob()
        DoKillLaunchJob()

        KSPLogging("EcoDataGetJobEnd...")
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dtNow As Date
        Dim sStartTime As String
        ' Periodic timers stay off during initialisation; tmrOneStop starts them only at the end
        ' of Form_Load.
        tmrDisp.Enabled = False
        tmrSendMail.Enabled = False
        tmrHTTPGET.Enabled = False

        '共通初期処理
        Init(C_Me)

        ' Comes after Init(C_Me), so the common initialisation is done before the first log line
        ' and the readers below.
        KSPLogging("EcoDataGetJobStart...")

        lblAutoDataGetMark.Text = ""

        DoInitOshirase()     'お知らせ処理初期化(メニュー処理、ランチャー処理、イベント測定)
        DoInitBeLinksProtocol()
        DoInitDemandWatch()
        DoDemandEcoViewerInit()
        DoReadNumKOKI()
        DoReadKOKIExistFlag()
        DoReadONDOKOKIExistFlag()
        DoReadMailBaseInf()
        DoInitFTP()
        DoReadOshiraseSystemInf()
        DoInitNewsCommerce()
        InitMenuJob()
        InitLaunch()
        ' Launcher auto-get setup is done before the schedule, event and INI reads that follow.
        DoInitLaunchAutoDataGet()  '置けば有る程重くなる
        DoInitScheduleJob()
        DoDEBUG_ScheduleJob()
        DoReadEventInf()
        subReadINI()
        DoReadMailMusicJobInf()

        MyPrgPath = fncGetMyPath()
        ChDir(MyPrgPath)

        dtNow = DateTime.Now
        ' The 14-digit yyyyMMddHHmmss string is cut by position: characters 0-3 year, 4-5 month,
        ' 6-7 day. The saved start date is later compared in txtEventSendMail_TextChanged to
        ' detect a change of day.
        sStartTime = dtNow.ToString("yyyyMMddHHmmss")

        G_StartUpYYYY = Val(sStartTime.Substring(0, 4))
        G_StartUpMM = Val(sStartTime.Substring(4, 2))
        G_StartUpDD = Val(sStartTime.Substring(6, 2))

        lblMsg.Text = "起動中です..."

        ' Layout comes before subSetColor, and both come before the event count and flag labels
        ' are filled.
        subInitDisp()
        subSetColor()

        DoDispEventCount()   'Eventの更新を行う
        lblCompleteFlag.Text = ""

        ' Runs the launcher only when at least one launch job is configured.
        If G_LaunchJobCnt > 0 Then
            DoLauncher()
        End If

        ' UDP reception and the first news download start only after the display is ready.
        KSPAsyncUDP.KSPUDP_RecvAsync()
        DoDownloadNEWSCOMMERCE()
        DoInitLicenseProc()
        DoGetTitleWithLicenseInf()

        ' A 300 ms one-shot delay, so the periodic timers start only after Form_Load has returned
        ' and the form is up.
        tmrOneStop.Interval = 300
        tmrOneStop.Enabled = True

    End Sub

    Private Sub tmrOneStop_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrOneStop.Tick

        ' Disables itself first so that it fires only once.
        tmrOneStop.Enabled = False

        lblMsg.Text = ""
        ' The clock and ticker counts in tmrDisp_Tick are measured in ticks of this interval.
        tmrDisp.Interval = G_SystemTimerMSec
        tmrDisp.Enabled = True

        tmrHTTPGET.Interval = C_AUTODATAGETTIMER_Interval
        tmrHTTPGET.Enabled = True

        tmrSendMail.Interval = C_AUTODATAGETTIMER_Interval
        tmrSendMail.Enabled = True

        tmrPOPUP.Interval = C_AUTODATAGETTIMER_Interval
        tmrPOPUP.Enabled = True

        ' Reset so the first launcher run needs a full 20 in-range ticks.
        Loc_AutoDataGetTimerCnt = 0
        tmrLaunchDataGet.Interval = C_AUTODATAGETTIMER_Interval
        tmrLaunchDataGet.Enabled = True

    End Sub

    ''' <summary>
    ''' Checks the DAT0 queue each second; every tick that finds at least one entry opens another
    ''' modeless popup.
    ''' </summary>
    Private Sub tmrPOPUP_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrPOPUP.Tick

        If DoRetQueueDAT0Cnt() < 1 Then
            Exit Sub
        End If

        DoDispPOPUPScreen()

    End Sub

    ''' <summary>
    ''' Raises two events each second: event counting and checking, and schedule job execution.
    ''' </summary>
    Private Sub tmrSendMail_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrSendMail.Tick

        If txtEventSendMail.Text = "" Then
            txtEventSendMail.Text = C_EVENT
        End If

        If txtEventSchedJob.Text = "" Then
            txtEventSchedJob.Text = C_EVENT
        End If
    End Sub

    ''' <summary>
    ''' Downloads once every G_HTTPGETTimerCount ticks; for example 60 means the counter reaches 60
    ''' on the 60th one-second tick, about once a minute, and a setting of 1 or less fires on every
    ''' tick.
    ''' </summary>
    Private Sub tmrHTTPGET_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrHTTPGET.Tick

        LocHTTPGETTimerCnt = LocHTTPGETTimerCnt + 1

        If LocHTTPGETTimerCnt < G_HTTPGETTimerCount Then
            Exit Sub
        End If

        LocHTTPGETTimerCnt = 0

        If txtEventHTTPGET.Text = "" Then
            txtEventHTTPGET.Text = C_EVENT
        End If

    End Sub

    ''' <summary>
    ''' Main heartbeat at G_SystemTimerMSec: layout changes, the daily FTP trigger, visibility, and
    ''' the ticker and clock events.
    ''' </summary>
    Private Sub tmrDisp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDisp.Tick
        Dim nHour As Integer, nMinu As Integer

        If Loc_ScreenType <> G_MYSCREENTYPE Then
            subInitDisp()
            Me.Refresh()
        End If

        ' The configured hour and minute match on several ticks in a row; comparing
        ' G_FTP_AutoDoneDate with KSPToday2 and saving the done date lets the request be raised
        ' only once per day.
        If G_FTP_AutoWithTime <> 0 Then

            nHour = TimeOfDay.Hour
            nMinu = TimeOfDay.Minute

            If nHour = G_FTP_AutoHour And nMinu = G_FTP_AutoMinu Then
                If G_FTP_AutoDoneDate <> KSPToday2() Then
                    G_FTP_RequestFlag = 1
                    DoSaveFTPAutoDoneDate()
                End If
            End If
        End If

        ' Arms the one-second tmrFTPStart on every tick while the request flag is non-zero; this
        ' handler does not clear the flag.
        If G_FTP_RequestFlag <> 0 Then
            tmrFTPStart.Interval = C_AUTODATAGETTIMER_Interval
            tmrFTPStart.Enabled = True
        End If

        ' Acts only when G_OshiraseDispSet changes. Hiding also empties the ticker and parks
        ' lblMsg at the panel's right edge, so the ticker restarts from the right when the form is
        ' shown again.
        If G_OshiraseDispSet = Loc_OshiraseDispSetFormer Then
        Else
            Loc_OshiraseDispSetFormer = G_OshiraseDispSet
            If G_OshiraseDispSet = 0 Then
                Me.Visible = False

                lblMsg.Text = ""
                lblMsg.Left = pnlTerop.Size.Width
            Else
                Me.Visible = True
            End If
        End If

        ' Ticker and clock events are raised only while the form is shown; while hidden both
        ' counters stay where they are.
        If G_OshiraseDispSet <> 0 Then
            'Timer起動ならMsg取得する
            LocTeropTimerCnt = LocTeropTimerCnt + 1

            ' Example: with G_SystemTimerMSec at 100 and G_TeropIntervalCount at 1 the ticker
            ' moves every 100 ms; a count of 1 or less fires on every tick.
            If LocTeropTimerCnt < G_TeropIntervalCount Then
            Else
                LocTeropTimerCnt = 0

                If txtEventTerop.Text = "" Then
                    txtEventTerop.Text = C_EVENT
                End If
            End If


            LocTimerCnt = LocTimerCnt + 1

            ' The colon blink period equals G_CheckIntervalCount times G_SystemTimerMSec.
            If LocTimerCnt < G_CheckIntervalCount Then
            Else
                LocTimerCnt = 0

                If txtEvent.Text = "" Then
                    txtEvent.Text = C_EVENT
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' One-shot: it disables itself, and tmrDisp re-arms it while G_FTP_RequestFlag stays set.
    ''' </summary>
    Private Sub tmrFTPStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrFTPStart.Tick

        tmrFTPStart.Enabled = False

        If txtEventFTPStart.Text = "" Then
            txtEventFTPStart.Text = C_EVENT
        End If

    End Sub

    Private Sub tmrLaunchDataGet_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLaunchDataGet.Tick

        ' Raised each second; the window check and the launcher count run in the TextChanged
        ' handler.
        If txtEventLaunchDataGetJob.Text = "" Then
            txtEventLaunchDataGetJob.Text = C_EVENT
        End If

    End Sub

    ''' <summary>
    ''' Runs the window check and then resets the complete flag to -1 whenever the in-range flag
    ''' changes, whether it enters the window (0 to 1), leaves it (1 to 0) or is first evaluated
    ''' from -1. When auto collection is disabled the sub-procedure returns before touching the
    ''' in-range flag, so no change is seen.
    ''' </summary>
    Private Sub txtEventLaunchDataGetJob_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEventLaunchDataGetJob.TextChanged
        If txtEventLaunchDataGetJob.Text = C_EVENT Then
        Else
            Exit Sub
        End If

        DoAutoDataGetTimer_SubProc()

        If Loc_AutoDataGetOnTimeFlag_FormerVal <> Loc_AutoDataGetOnTimeFlag Then
            If Loc_AutoDataGetOnTimeFlag_FormerVal < Loc_AutoDataGetOnTimeFlag Then
                G_AutoDataGet_CompleteFlag = -1
            Else
                ' 旧１→新0

                G_AutoDataGet_CompleteFlag = -1
            End If
            Loc_AutoDataGetOnTimeFlag_FormerVal = Loc_AutoDataGetOnTimeFlag
        End If

        ' Emptying the box lets tmrLaunchDataGet raise the next event; the TextChanged this raises
        ' takes the early exit.
        txtEventLaunchDataGetJob.Text = ""

    End Sub

    ''' <summary>
    ''' Compares minutes of the day with inclusive bounds. Example: a window from 8:30 to 17:00
    ''' gives iStart 510 and iEND 1020, so at 12:15 iNow is 735 and the time is in range. A window
    ''' whose end is earlier than its start matches no minute.
    ''' </summary>
    Private Sub DoAutoDataGetTimer_SubProc()
        Dim iStart As Integer, iEND As Integer, iNow As Integer
        Dim nHour As Integer, nMinu As Integer

        ' The early returns for a missing job, day range or time window clear the mark but leave
        ' the in-range flag and the tick counter unchanged.
        If G_AutoCollectSelectJob < 1 Then
            DoClearAutoDataGet_OnRangeMark()
            Exit Sub
        End If

        If G_AutoCollectSelectDayRange < 1 Then
            DoClearAutoDataGet_OnRangeMark()
            Exit Sub
        End If

        ' All four values at zero (00:00 to 00:00) counts as no window set.
        If G_TIMESPECIFIED_HOURFR < 1 And G_TIMESPECIFIED_MINUFR < 1 And G_TIMESPECIFIED_HOURTO < 1 And G_TIMESPECIFIED_MINUTO < 1 Then
            DoClearAutoDataGet_OnRangeMark()
            Exit Sub
        End If

        nHour = TimeOfDay.Hour
        nMinu = TimeOfDay.Minute
        iNow = nHour * 60 + nMinu

        iStart = G_TIMESPECIFIED_HOURFR * 60 + G_TIMESPECIFIED_MINUFR
        iEND = G_TIMESPECIFIED_HOURTO * 60 + G_TIMESPECIFIED_MINUTO

        If iNow < iStart Or iNow > iEND Then
            Loc_AutoDataGetOnTimeFlag = 0  ' データ取得有効時間範囲外
            DoClearAutoDataGet_OnRangeMark()
            DoDispCompleteFlag()
            Exit Sub
        End If

        Loc_AutoDataGetOnTimeFlag = 1 ' データ取得有効時間範囲内
        DoDispAutoDataGet_OnRangeMark()
        DoDispCompleteFlag()

        ' Counts only in-range ticks and is not reset when the window is left, so a partial count
        ' carries over to the next window.
        Loc_AutoDataGetTimerCnt = Loc_AutoDataGetTimerCnt + 1

        If Loc_AutoDataGetTimerCnt < C_AUTODATAGETTIMER_MaxCnt Then
            Exit Sub
        End If

        Loc_AutoDataGetTimerCnt = 0

        ' The counter is reset before the license check, so an unlicensed setup logs one warning
        ' per 20 in-range ticks rather than one every tick.
        If DoLicenseDOFUNCCHECK(GC_LICENSE_BUNRUI1, GC_LICENSE_NONMSGBOX) <> 0 Then
            KSPWrite_Logging(G_MyLOGLevelNow, EventType.Warning, GC_NOLICENSE_MSG)
            Exit Sub
        End If

        DoLauncherJob()

    End Sub

    ''' <summary>
    ''' Changes the label only while the form is displayed, and only when it is not already empty.
    ''' </summary>
    Private Sub DoClearAutoDataGet_OnRangeMark()
        If G_OshiraseDispSet = 0 Then
            Exit Sub
        End If

        If lblAutoDataGetMark.Text <> "" Then
            lblAutoDataGetMark.Text = ""
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Makes the mark blink each second: any text other than "*" becomes "*", and "*" becomes "+"
    ''' when the last collection completed (flag 1) or "-" otherwise.
    ''' </summary>
    Private Sub DoDispAutoDataGet_OnRangeMark()

        If G_OshiraseDispSet = 0 Then
            Exit Sub
        End If

        If lblAutoDataGetMark.Text = "*" Then
            If G_AutoDataGet_CompleteFlag = 1 Then
                lblAutoDataGetMark.Text = "+"
            Else
                lblAutoDataGetMark.Text = "-"
            End If
            Exit Sub
        End If

        lblAutoDataGetMark.Text = "*"

    End Sub

    ''' <summary>
    ''' Shows the raw number, so the label reads -1 right after a reset.
    ''' </summary>
    Private Sub DoDispCompleteFlag()

        ' The auto collection's complete flag: -1 reset, 0 last run not complete, 1 completed.
        lblCompleteFlag.Text = G_AutoDataGet_CompleteFlag.ToString

    End Sub


    ''' <summary>
    ''' Clock event: any text other than the sentinel is cleared, and clearing raises TextChanged
    ''' again with an empty value, which returns at once.
    ''' </summary>
    Private Sub txtEvent_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEvent.TextChanged

        If txtEvent.Text = "" Then
            Exit Sub
        End If

        If txtEvent.Text <> C_EVENT Then
            txtEvent.Text = ""
            Exit Sub
        End If

        Dim dtNow As DateTime = Now
        subDispDateTimeLabel(dtNow)

        txtEvent.Text = ""

    End Sub

    ''' <summary>
    ''' Alternates the separator on each call to blink the colon: if the label already shows 09:05,
    ''' the next call shows 09 05, and a new minute always gives a different string, so it appears
    ''' with the colon. Update repaints at once.
    ''' </summary>
    Private Sub subDispDateTimeLabel(ByVal tNow As DateTime)
        Dim sDisp1 As String, sDisp2 As String
        Dim sYYYYMMDD As String
        Dim sHH As String, sMM As String

        sYYYYMMDD = tNow.Year.ToString("0000") + "年" + tNow.Month.ToString("00") + "月" + tNow.Day.ToString("00") + "日"

        sHH = tNow.Hour.ToString("00")
        sMM = tNow.Minute.ToString("00")


        sDisp2 = sHH + ":" + sMM
        sDisp1 = sHH + " " + sMM

        lblDate.Text = sYYYYMMDD

        If lblTime.Text = sDisp2 Then
            lblTime.Text = sDisp1
        Else
            lblTime.Text = sDisp2
        End If

        Me.Update()

    End Sub
    ''' <summary>
    ''' Each event moves the message left by G_TeropSpeedCount pixels until its right edge reaches
    ''' the panel's left edge, then loads the next news at the right edge. Example: label width 300
    ''' starting at Left 241 with speed 2 needs 271 moves before 241 - 2k is -300 or less.
    ''' </summary>
    Private Sub txtEventTerop_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEventTerop.TextChanged

        If txtEventTerop.Text = "" Then
            Exit Sub
        End If

        If txtEventTerop.Text <> C_EVENT Then
            txtEventTerop.Text = ""
            Exit Sub
        End If

        If lblMsg.Text.Trim().Length > 0 Then
            If (lblMsg.Size.Width + lblMsg.Left) > 0 Then
                lblMsg.Left = lblMsg.Left - G_TeropSpeedCount
            Else
                lblMsg.Text = DoGetCurrentNews()
                lblMsg.Left = pnlTerop.Size.Width
            End If
        Else
            ' Empty or whitespace-only text loads the next news and starts it 10 pixels inside the
            ' right edge; if that news is blank too, the next event tries again.
            lblMsg.Text = DoGetCurrentNews()      '次データのMsg取得
            lblMsg.Left = pnlTerop.Size.Width - 10          '表示Textの位置をSETする
        End If

        txtEventTerop.Text = ""

    End Sub


    ''' <summary>
    ''' Refreshes the event count every second, but the event check runs only on qualifying ticks.
    ''' </summary>
    Private Sub txtEventSendMail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEventSendMail.TextChanged

        If txtEventSendMail.Text = "" Then
            Exit Sub
        End If

        If txtEventSendMail.Text <> C_EVENT Then
            txtEventSendMail.Text = ""
            Exit Sub
        End If

        DoDispEventCount()

        Dim dtNow As DateTime = DateTime.Now
        Dim sNowTime As String
        Dim iNowMinute As Integer
        sNowTime = dtNow.ToString("yyyyMMddHHmmss")

        ' Characters 12-13 of yyyyMMddHHmmss are the seconds, so processing continues only during
        ' seconds 0 to 10 of each minute, about 11 one-second ticks per minute, each passing the
        ' same hour and minute.
        iNowMinute = Val(sNowTime.Substring(12, 2))

        'メインが表示されている場合(信号をだすフォームになる)

        If iNowMinute > 10 Then
            txtEventSendMail.Text = ""
            Exit Sub
        End If

        ' With no registered events the day-change test is skipped, so event info is reloaded on
        ' the first qualifying tick after events exist again.
        If G_EventCount > 0 Then
            Dim iNowYYYY As Integer, iNowMM As Integer, iNowDD As Integer, iNowHH As Integer
            Dim iNowMin As Integer

            iNowYYYY = Val(sNowTime.Substring(0, 4))
            iNowMM = Val(sNowTime.Substring(4, 2))
            iNowDD = Val(sNowTime.Substring(6, 2))
            iNowHH = Val(sNowTime.Substring(8, 2))
            iNowMin = Val(sNowTime.Substring(10, 2))

            If G_StartUpYYYY = iNowYYYY And G_StartUpMM = iNowMM And G_StartUpDD = iNowDD Then
            Else
                '日付が変わった
                G_StartUpYYYY = iNowYYYY
                ' A new calendar day replaces the saved start date and reloads the event info
                ' before the events are checked.
                G_StartUpMM = iNowMM
                G_StartUpDD = iNowDD

                DoReadEventInf()
            End If

            Dim iNowMinuteOfDay As Integer

            iNowMinuteOfDay = DoCheckAndExecuteEvent(iNowYYYY, iNowMM, iNowDD, iNowHH, iNowMin)
            ' The count is read again because the check may change the set of pending events.
            G_EventCount = DoGetEventCount()

        End If


        txtEventSendMail.Text = ""

    End Sub

    ''' <summary>
    ''' Downloads on each HTTP GET event, in addition to the one download made in Form_Load.
    ''' </summary>
    Private Sub txtEventHTTPGET_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEventHTTPGET.TextChanged

        If txtEventHTTPGET.Text = "" Then
            Exit Sub
        End If

        If txtEventHTTPGET.Text <> C_EVENT Then
            txtEventHTTPGET.Text = ""
            Exit Sub
        End If

        DoDownloadNEWSCOMMERCE()

        txtEventHTTPGET.Text = ""

    End Sub

    ''' <summary>
    ''' Passes the current time to the schedule runner once per second.
    ''' </summary>
    Private Sub txtEventSchedJob_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEventSchedJob.TextChanged

        If txtEventSchedJob.Text = "" Then
            Exit Sub
        End If

        If txtEventSchedJob.Text <> C_EVENT Then
            txtEventSchedJob.Text = ""
            Exit Sub
        End If

        DoExecScheduleJob(Now)

        txtEventSchedJob.Text = ""

    End Sub

    ''' <summary>
    ''' Empty text is not the sentinel either, so clearing the box after an upload ends in the first
    ''' exit.
    ''' </summary>
    Private Sub txtEventFTPStart_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEventFTPStart.TextChanged

        If txtEventFTPStart.Text <> C_EVENT Then
            Exit Sub
        End If

        If DoLicenseDOFUNCCHECK(GC_LICENSE_BUNRUI1, GC_LICENSE_NONMSGBOX) <> 0 Then
            KSPWrite_Logging(G_MyLOGLevelNow, EventType.Warning, GC_NOLICENSE_MSG)
            Exit Sub
        End If

        ' Uploads with the host, user ID and password from the FTP globals.
        Dim sts As Integer = DoFTPUpload_BYWinSCP(G_FTP_HostName, G_FTP_UserID, G_FTP_Password)

        txtEventFTPStart.Text = ""

    End Sub

    ''' <summary>
    ''' A zero or negative count leaves the label blank rather than showing 0.
    ''' </summary>
    Private Sub DoDispEventCount()
        If G_EventCount > 0 Then
            lblEventCount.Text = G_EventCount.ToString()
        Else
            lblEventCount.Text = ""
        End If

    End Sub

    Public Sub DoDispText(ByVal sMsg As String)

    End Sub

    ''' <summary>
    ''' Built from the first selected MAC address, the version text and the current send IP, port,
    ''' serial port and baud rate. It is called at load and after the base, comm, LAN and COM
    ''' dialogs, so the title follows the current globals.
    ''' </summary>
    Private Sub DoGetTitleWithLicenseInf()
        Loc_MacAdr = KSPDoRetSelectedMACADR(0)
        G_TitleAll = DoMakeLicenseInfForTitleBar(C_Me, "1.0.1", Loc_MacAdr, G_SendIP, G_SendPortNo, G_ConnectRS232C_Port, G_RS232CBaudRate)
    End Sub

    Private Sub DoInitLicenseProc()
        Dim ArpMacAdr As String
        Dim SelectMacAdr As String
        Dim LicenseMsg As Integer
        Dim CryptMacAdr As String

        ' The raw MAC list is saved next to the program first; the selected address (index 0) is
        ' then encoded and saved before DoLicenceInit and DoLicenseCheck run.
        ArpMacAdr = KSPGetMacAddr()

        KSPSaveMacAddress(G_MyPath)

        'Select MacAddr

        SelectMacAdr = KSPDoRetSelectedMACADR(0)
        CryptMacAdr = KSPDoCryptHex(1, SelectMacAdr)
        KSPSaveCryptHexMacAddress(G_MyPath, CryptMacAdr)

        DoLicenceInit()

        LicenseMsg = DoLicenseCheck(GC_APPLI_LICENSE_04ARD)

        'End Select MacAddr

    End Sub

    '-------------------------------------------------
    Private Sub subDispSetList()
        '設定内容表示
        Dim Setting As FrmDispSet
        ' Every settings opener below follows the same pattern: create the form, show it modally,
        ' and dispose it once it closes.
        Setting = New FrmDispSet()
        Setting.ShowDialog()
        Setting.Dispose()
    End Sub

    Private Sub subMailMusicJobMenu()
        'メール通知音声通知ジョブメニュー
        Dim Setting As FrmMailMusicJobSet
        Setting = New FrmMailMusicJobSet()
        Setting.ShowDialog()
        Setting.Dispose()

    End Sub

    Private Sub subJobMenu()
        'ジョブメニュー
        Dim Setting As FrmMenu
        Setting = New FrmMenu()
        Setting.ShowDialog()
        Setting.Dispose()
    End Sub

    Private Sub subJobMenuSet()
        'ジョブメニュー登録・設定
        Dim Setting As FrmSetMenuJob
        Setting = New FrmSetMenuJob()
        Setting.ShowDialog()
        Setting.Dispose()
    End Sub

    Private Sub subLaunchJobSet()
        'ランチャー登録・設定
        Dim Setting As FrmSetLauncherJob
        Setting = New FrmSetLauncherJob()
        Setting.ShowDialog()
        Setting.Dispose()
    End Sub

    Private Sub subScheduleJobSet()
        'スケジュール登録・設定
        Dim Setting As FrmSetScheduleJob
        Setting = New FrmSetScheduleJob()
        Setting.ShowDialog()
        Setting.Dispose()
    End Sub

    Private Sub subBaseTeropInfSetting()
        '情報バナー基本設定
        Dim Setting As FrmTelopBaseInf
        Setting = New FrmTelopBaseInf()
        Setting.ShowDialog()
        Setting.Dispose()
    End Sub

    '※旧のお知らせ基本設定 true:新規なので R/W
    Private Sub subBaseInfSetting()
        Dim Setting As frmBaseInf
        Setting = New frmBaseInf()
        Setting.ShowDialog()
        Setting.Dispose()
        DoGetTitleWithLicenseInf()  'FrmComsSelectにてInterface=1だけ更新した場合にも対応した
    End Sub

    Private Sub subCommSelect()
        Dim Setting As FrmCommSelect
        Setting = New FrmCommSelect()
        Setting.ShowDialog()
        Setting.Dispose()
        DoGetTitleWithLicenseInf()  'FrmComsSelectにてInterface=1だけ更新した場合にも対応した
    End Sub

    Private Sub subLANSet()
        Dim Setting As FrmLANSet
        Setting = New FrmLANSet()
        Setting.ShowDialog()
        Setting.Dispose()
        DoGetTitleWithLicenseInf()
    End Sub

    Private Sub subCOMMPORTSet()
        Dim Setting As FrmCOMMPORTSet
        Setting = New FrmCOMMPORTSet()
        Setting.ShowDialog()
        Setting.Dispose()
        DoGetTitleWithLicenseInf()
    End Sub

    Private Sub subSENDTO()
        Dim fsender As FrmSENDTO
        fsender = New FrmSENDTO()
        fsender.ShowDialog()
        fsender.Dispose()
    End Sub

    '自動データ取得設定
    Private Sub subAutoDataGetSet()
        Dim fsender As FrmAutoReadSet
        fsender = New FrmAutoReadSet()
        fsender.ShowDialog()
        fsender.Dispose()
    End Sub

    '通信基本データ設定
    Private Sub subCommBaseInf()
        Dim fsender As FrmGetDataParaSet
        fsender = New FrmGetDataParaSet()
        fsender.ShowDialog()
        fsender.Dispose()
    End Sub

    'FTP設定
    Private Sub subFTPSet()
        Dim fsender As FrmFTPSet
        fsender = New FrmFTPSet()
        fsender.ShowDialog()
        fsender.Dispose()
    End Sub

    '子機有無セットmnu
    Private Sub subKOKIExistSet()
        Dim fsender As FrmCHSet
        fsender = New FrmCHSet()
        fsender.ShowDialog()
        fsender.Dispose()
    End Sub


#Region "FORM処理"
    'POPUP処理
    Private Sub DoDispPOPUPScreen()
        ' Shown modeless through KSPFormModeless and not disposed here, so this method keeps no
        ' reference to the popup.
        Dim fsender As FrmPopupOshirase
        fsender = New FrmPopupOshirase()
        KSPFormModeless(fsender)
    End Sub
#End Region

End Class
