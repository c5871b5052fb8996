''' <summary>
''' Keeps a set of configured external programs running and shuts them down when the form closes.
''' Load exits at once if the duplicate-run check fails; otherwise it initializes, and the first
''' Activated applies the window state and starts a one-second timer. Every 15 ticks the timer
''' writes a marker into txtEventSystem. Its TextChanged handler then relaunches each configured job
''' whose process handle is missing or has exited, and clears the box afterwards. Handles live in
''' G_pROC, indexed from 1 in parallel with G_LaunchJob. Every status line goes through DoDisp1 to
''' both the log and a timestamped list box.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Ticks between launch passes; with the 1000 ms interval set in Activated, 15 ticks give the
    ''' 15-second cycle.
    ''' </summary>
    Const C_SYSTEMINTERVAL = 15
    ''' <summary>
    ''' Marker text that triggers a launch pass; any other text in txtEventSystem is treated as a
    ''' reset and cleared.
    ''' </summary>
    Const C_EVENT = "##EVENT##"

    ''' <summary>
    ''' Set to 1 in Load and cleared on the first Activated, so window placement and timer start run
    ''' once; later activations return early.
    ''' </summary>
    Private Loc_FirstTime As Long
    ''' <summary>
    ''' Counts timer ticks since the last launch pass.
    ''' </summary>
    Private Loc_SystemCnt As Long

    '=== Form Paint ===
    Private Sub DoDispScreen()
        '#### Event ####

        '**** Screen Init ****
        ListBox1.Items.Clear()
        ' Lets long job paths in status lines be scrolled into view.
        ListBox1.HorizontalScrollbar = True
    End Sub


    '=== CTRL + SHIFT ===
    Private Sub frmMain_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Acts only when both Ctrl and Shift are held with the key.
        If (e.Shift And e.Control) Then
            If e.KeyCode = Keys.A Then
                '#### Event ####
            End If
            If e.KeyCode = Keys.B Then
                '#### Event ####
            End If
            If e.KeyCode = Keys.C Then
                '#### Event ####
            End If
            If e.KeyCode = Keys.D Then
                '#### Event ####
            End If
            If e.KeyCode = Keys.X Then
                '#### Event ####
            End If
        End If
    End Sub

    '=== Form Start ===
    Private Sub frmMain_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated

        '**** Window Maximize Flag Check ****
        If Loc_FirstTime = 0 Then
            Exit Sub
        End If
        ' Cleared before anything else so that later activations, such as restoring the window,
        ' skip this block and do not restart the timer.
        Loc_FirstTime = 0

        ' 0 minimizes, 1 keeps normal size pinned to the top-left corner, and any other value
        ' maximizes.
        Select Case G_WinMaximizeFlag

            '---------------
            '  Minimize
            '---------------
            Case 0
                Me.WindowState = FormWindowState.Minimized

            '---------------
            '  Normal
            '---------------
            Case 1
                Me.Top = 0
                Me.Left = 0

            '---------------
            '  Maximize
            '---------------
            Case Else
                '#### Event ####
                Me.WindowState = FormWindowState.Maximized
        End Select

        '--- タイマー有効
        tmrSystem.Interval = 1000
        ' The timer starts only here, so the first launch pass comes about 15 seconds after the
        ' first activation.
        tmrSystem.Enabled = True
    End Sub

    '=== Form Start ===
    Private Sub frmMain_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim P_KSPCheckR As Integer

        Me.Top = 0
        Me.Left = 0
        Loc_FirstTime = 1
        Loc_SystemCnt = 0

        '**** Check Duplicate Run ****
        P_KSPCheckR = KSPCheckDuplicateRun()
        ' A negative result ends the application at once, before any directory change or
        ' initialization.
        If (P_KSPCheckR < 0) Then

            End
        End If

        '**** Current Path Change ****
        KSPSetCurrentDirToMyAppDir()

        ' Runs after the directory change, so relative paths used from here on resolve against the
        ' directory set by the preceding call.
        Init("LAUNCHER")

        '**** Launch init ****
        InitLaunch()

        '**** Menu init ****
        InitMenuJob()

        '**** Screen Init ****
        DoDispScreen()

        DoDisp1("Start.")
    End Sub

    ''' <summary>
    ''' Shutdown runs after the timer is stopped, so no launch pass can restart a job while jobs are
    ''' being closed.
    ''' </summary>
    Private Sub frmMain_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        '**** タイマーストップ ****
        tmrSystem.Enabled = False

        '**** 全てのJOBにCLOSE、KILL、WAITを実行 *****
        Try

            ' Order matters: ask each job to close, wait up to 5 s each, then force-kill the rest;
            ' jobs that ended during the wait are skipped by the HasExited check in DoKillAll.
            DoCloseAll()
            DoWaitUntilEndAll()
            DoKillAll()

        Catch ex As Exception
            '*** Log write ***
            KSPWrite_Logging(G_MyLOGLevelNow, 1, "ERR:" + "LAUNCHER End.")

        End Try

        '*** Log write ***
        KSPWrite_Logging(G_MyLOGLevelNow, 1, "LAUNCHER End.")

    End Sub

    '=== Form Resize ===
    Private Sub frmMain_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
    End Sub

    '=== Form System Timer ===
    Private Sub tmrSystem_Tick(sender As System.Object, e As System.EventArgs) Handles tmrSystem.Tick
        ' Reset only when a pass is triggered, so it keeps growing while the box is busy and fires
        ' on the next tick where the box is empty.
        Loc_SystemCnt = Loc_SystemCnt + 1

        '--- End if not system interval ---
        If Loc_SystemCnt < C_SYSTEMINTERVAL Then

            Exit Sub
        End If

        ' Setting Text raises TextChanged synchronously, so the launch pass runs inside this tick.
        If txtEventSystem.Text = "" Then
            Loc_SystemCnt = 0
            '--- TextChanged Call ---
            txtEventSystem.Text = C_EVENT

        End If
    End Sub

    '=== System Job ===
    Private Sub txtEventSystem_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtEventSystem.TextChanged
        ' Entry caused by clearing the box lands here and stops without launching.
        If txtEventSystem.Text <> C_EVENT Then

            txtEventSystem.Text = ""

            Exit Sub
        End If

        '*** 起動するJOBあるか？ ***
        If G_LaunchJobCnt <= 0 Then

            ' Nothing is configured, so only re-arm the trigger.
            txtEventSystem.Text = ""

            Exit Sub
        End If

        '*** LauncherJOB ***
        DoDisp1("Do Launcher at 15 sec interval.")
        DoLauncherAll()

        '*** 1秒待機 ***
        KSPSleep(1000)

        ' Clearing re-arms the trigger; the resulting TextChanged exits at the marker check.
        txtEventSystem.Text = ""
    End Sub

    '===== 全てのJOBにCLOSEシグナルを送る =====
    Private Sub DoCloseAll()
        ' Slots from 1 to G_LaunchJobCnt; slot 0 is never used.
        Dim L_JobNo As Integer

        '**** 起動JOBすべてにシグナルを送る ****
        For L_JobNo = 1 To G_LaunchJobCnt

            '--- JOBなし？ ---
            If G_LaunchJob(L_JobNo) = "" Then

                Continue For
            End If

            '--- プロセスID登録なし？ ---
            If G_pROC(L_JobNo) Is Nothing Then

                Continue For
            End If

            '--- JOB ENDED？ ---
            If G_pROC(L_JobNo).HasExited = True Then

                ' An exited process needs no signal; clearing the slot lets later loops skip it.
                G_pROC(L_JobNo) = Nothing
                Continue For
            End If

            Try

                ' Asks the process's main window to close; a process without a main window is not
                ' affected, and the result is not checked.
                G_pROC(L_JobNo).CloseMainWindow()

                '*** Disp ***
                DoDisp1("CloseJOB[" + G_LaunchJob(L_JobNo) + "]")
            Catch ex As Exception

                '*** Disp ***
                DoDisp1("ERR:CloseJOB[" + G_LaunchJob(L_JobNo) + "]")
                '*** Err Msg Logging ***
                KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:CloseJOB[" + G_LaunchJob(L_JobNo) + "]")

                ' Dropping the handle on error makes the wait and kill loops skip this job.
                G_pROC(L_JobNo) = Nothing
            End Try

        Next
    End Sub

    '----------------------------------
    '   全てのJOBにKILLシグナルを送る
    '----------------------------------
    Private Sub DoKillAll()
        Dim L_JobNo As Integer

        '**** 起動JOBすべてにシグナルを送る ****
        For L_JobNo = 1 To G_LaunchJobCnt

            '--- JOBなし？ ---
            If G_LaunchJob(L_JobNo) = "" Then

                Continue For
            End If

            '--- プロセスID登録なし？ ---
            If G_pROC(L_JobNo) Is Nothing Then

                Continue For
            End If

            '--- JOB ENDED？ ---
            If G_pROC(L_JobNo).HasExited = True Then

                G_pROC(L_JobNo) = Nothing
                Continue For
            End If

            Try

                ' Forcibly ends a job that survived the close request and the wait.
                G_pROC(L_JobNo).Kill()

                '*** Disp ***
                DoDisp1("KillJOB[" + G_LaunchJob(L_JobNo) + "]")
            Catch ex As Exception

                '*** Disp ***
                DoDisp1("ERR:KillJOB[" + G_LaunchJob(L_JobNo) + "]")
                '*** Err Msg Logging ***
                KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:KillJOB[" + G_LaunchJob(L_JobNo) + "]")

                G_pROC(L_JobNo) = Nothing
            End Try

        Next
    End Sub

    '----------------------------------
    '   全てのJOBが終了されるのを待つ
    '----------------------------------
    Private Sub DoWaitUntilEndAll()
        Dim L_JobNo As Integer

        '**** 起動JOBすべてにシグナルを送る ****
        For L_JobNo = 1 To G_LaunchJobCnt

            '--- JOBなし？ ---
            If G_LaunchJob(L_JobNo) = "" Then

                Continue For
            End If

            '--- プロセスID登録なし？ ---
            If G_pROC(L_JobNo) Is Nothing Then

                Continue For
            End If

            '--- JOB ENDED？ ---
            If G_pROC(L_JobNo).HasExited = True Then

                G_pROC(L_JobNo) = Nothing
                Continue For
            End If

            Try

                ' Waits at most 5000 ms per job, so three jobs still running can hold shutdown for
                ' up to 15 seconds.
                G_pROC(L_JobNo).WaitForExit(5000)

                '*** Disp ***
                DoDisp1("WaitEndJOB[" + G_LaunchJob(L_JobNo) + "]")
            Catch ex As Exception

                '*** Disp ***
                DoDisp1("ERR:WaitEndJOB[" + G_LaunchJob(L_JobNo) + "]")
                '*** Err Msg Logging ***
                KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:WaitEndJOB[" + G_LaunchJob(L_JobNo) + "]")

                G_pROC(L_JobNo) = Nothing
            End Try

        Next
    End Sub

    '----------------------------------------
    '   設定されているJOBをLAUNCHする
    '----------------------------------------
    Private Sub DoLauncherAll()
        ' Scans all GC_LAUNCHJOBMAX slots rather than G_LaunchJobCnt, and relaunches any filled
        ' slot without a live process.
        Dim L_JobNo As Integer

        '**** 設定されているJOBすべてをLAUNCHする ****
        For L_JobNo = 1 To GC_LAUNCHJOBMAX

            '--- JOBなし？ ---
            If G_LaunchJob(L_JobNo) = "" Then

                Continue For
            End If

            '--- プロセスID登録なし？ ---
            If G_pROC(L_JobNo) Is Nothing Then

                ' No handle yet, so skip the exit check and start the job.
                GoTo STEP_LAUNCH
            End If

            '--- JOB ENDED？ ---
            If G_pROC(L_JobNo).HasExited = False Then
                ' A job that is still running is left alone.
                Continue For
            End If

            '-- End process clear ---
            G_pROC(L_JobNo).Dispose()
            ' The exited process is disposed and its slot cleared before the relaunch.
            G_pROC(L_JobNo) = Nothing

            '**** LAUNCH処理 ****
STEP_LAUNCH:

            Try

                ' Process.Start can return Nothing when no new process is created; that slot is
                ' then retried on the next pass.
                G_pROC(L_JobNo) = Process.Start(G_LaunchJob(L_JobNo))

                '*** Disp ***
                DoDisp1("LAUNCH[" + G_LaunchJob(L_JobNo) + "]")
            Catch ex As Exception

                '*** Disp ***
                DoDisp1("ERR:LAUNCH[" + G_LaunchJob(L_JobNo) + "]")
                '*** Err Msg Logging ***
                KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:LAUNCH[" + G_LaunchJob(L_JobNo) + "]")

                ' A failed launch leaves the slot empty, so it is retried about 15 seconds later.
                G_pROC(L_JobNo) = Nothing
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Writes the message to the log, then shows it with a timestamp and selects it so the list
    ''' scrolls to the newest line.
    ''' </summary>
    Private Sub DoDisp1(ByVal sMsg As String)
        Dim myLocTimeDat As DateTime

        '--- 規定以上の行はクリア ---
        If ListBox1.Items.Count > G_MaxLine_Listbox Then
            ' The list is emptied rather than trimmed: with a limit of 100, the 102nd message
            ' appears in an empty list.
            ListBox1.Items.Clear()
        End If

        myLocTimeDat = Date.Now

        '-------------------
        '  Logging
        '-------------------
        KSPWrite_Logging(G_MyLOGLevelNow, 1, sMsg)

        ' The timestamp is taken before logging, so the shown time may differ slightly from the
        ' log entry.
        ListBox1.Items.Add(myLocTimeDat.ToString("yyyy/MM/dd HH:mm:ss ") + sMsg)

        '--- 最終行を選択 ---
        ListBox1.SetSelected(ListBox1.Items.Count - 1, True)
    End Sub

End Class
