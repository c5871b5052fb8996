''' <summary>
''' Drives a device link over either a serial port or TCP, chosen by G_TCP, and starts the demand
''' and eco read dialogs. Timers never do the work themselves: each one writes C_EVENT into a hidden
''' text box, and that box's TextChanged handler does the job and clears the box, so one pass
''' finishes before the next is posted. The send path pulls queued requests or builds a four-step
''' polling cycle, then frames and writes each command. The receive path feeds raw bytes to
''' DoAnalyzeRcv1Proc and drains parsed frames from a queue. Load schedules tmrOneTime, whose first
''' tick starts every other timer and, when the command line asks for it, runs the reads unattended
''' and closes the form.
''' </summary>
Public Class FrmMain
    ''' <summary>
    ''' Stream of objTcpClient. DoTCPOpen sets it, DoTCPClose sets it to Nothing, and
    ''' DoTCP_DataReceive and DoSendTCP read and write through it.
    ''' </summary>
    Dim objNetStream As System.Net.Sockets.NetworkStream
    Dim objTcpClient As System.Net.Sockets.TcpClient
    Dim Loc_lByte As New List(Of Byte)
    Dim Loc_Rcv As String
    ''' <summary>
    ''' Upper limit on ListBox1 lines. DoDispText drops the oldest line once this count is reached.
    ''' </summary>
    Const DispLogMax As Integer = 9000
    ''' <summary>
    ''' Name passed to Init, and the first part of the window title.
    ''' </summary>
    Const C_Me As String = "GetData"
    Public Const GC_START_MSG As String = "Start."
    Public Const GC_END_MSG As String = "End."

    '### 30 * 100msec = 3sec
    Dim Loc_SystemCnt As Integer = 0
    ''' <summary>
    ''' Picks the command the polling routine builds next. Starting from 0 the order is E101RT, then
    ''' GTDM, then E101RS, then GTDM, and after that the Case Else branch starts the cycle again.
    ''' </summary>
    Dim Loc_BeLinksSendCycleCnt As Integer = 0
    ''' <summary>
    ''' Page number passed to E101RT and E101RS. It goes up by one after each E101RT and is reset to
    ''' 1 when it passes Loc_BeLinksReqPageMax or C_REQPAGEMAX.
    ''' </summary>
    Dim Loc_BeLinksReqPage As Integer = 1
    ''' <summary>
    ''' The page count actually in use. With 3 here, the C_REQPAGEMAX check only matters if this is
    ''' raised above 9.
    ''' </summary>
    Dim Loc_BeLinksReqPageMax As Integer = 3
    Const C_REQPAGEMAX As Integer = 9  ',  48 / 9=5  ,必要(MAXOK)分=100 5回リクエスト
    ''' <summary>
    ''' Counts tmrBeLinksSEND ticks. On every C_TMRBeLinksSEND_RTNCNT-th tick the send event is
    ''' posted even when no request is queued, so at a 100 ms interval the routine poll comes about
    ''' every 3 s.
    ''' </summary>
    Dim Loc_BeLinksSendTimerCNT As Integer = 0
    Const C_TMRBeLinksSEND_RTNCNT As Integer = 30
    ''' <summary>
    ''' Reconnect countdown, counted in system events. 0 means no reopen is pending. The error paths
    ''' set it to C_TCPOPENREQ_CNT.
    ''' </summary>
    Dim Loc_TCPOPEN_REQUESTFlag As Integer = 0
    Const C_TCPOPENREQ_CNT As Integer = 30 ' (00-33) sec 

    ''' <summary>
    ''' Connected colours. tmrBlink sets them while G_BeLinksConnectFlag is non-zero.
    ''' </summary>
    Dim Loc_CONNECTCOL_BACKNORMAL As Color = Color.LightGreen
    Dim Loc_CONNECTCOL_FORENORMAL As Color = Color.FromArgb(0, 0, 140)
    ''' <summary>
    ''' The OF and ON pairs are the two states that tmrBlink alternates between while the link is
    ''' down.
    ''' </summary>
    Dim Loc_CONNECTCOL_BACKOF As Color = Color.Black
    Dim Loc_CONNECTCOL_FOREOF As Color = Color.Red
    Dim Loc_CONNECTCOL_BACKON As Color = Color.Yellow
    Dim Loc_CONNECTCOL_FOREON As Color = Color.Red

    ''' <summary>
    ''' Marker that timers write into the hidden event boxes. Handlers act only on this exact text;
    ''' any other text is cleared.
    ''' </summary>
    Const C_EVENT As String = "#EVENT#"

    ''' <summary>
    ''' 0 is interactive. 1, 2 and 3 come from the AUTODMD, AUTOECO and AUTOALL command-line words.
    ''' </summary>
    Dim Loc_AutoMode As Integer = 0 ' 0:非Auto(通常)
    ''' <summary>
    ''' Second command-line argument. 1, 2 and 3 choose the eco data range in btnEcoDataRead_Click;
    ''' any other value leaves the range flags as they were.
    ''' </summary>
    Dim Loc_DayRangeFlag As Integer = 0
    ' ******************************************************************************
    '  機能：　初期画面表示
    '  引数：　なし
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub DoInitScreen()
        ' Clears both status-bar texts before the title is rebuilt.
        ToolStripStatusLblMsg.Text = ""
        ToolStripStatusRight.Text = ""
        DoDispTitle()
    End Sub

    ' ******************************************************************************
    '  機能：　プログラム使用領域、環境設定等、処理前の準備を行う
    '  引数：　なし
    '  備考：　
    '
    ' ******************************************************************************
    Private Function DoInit() As Integer

        ' Resets link state and counters so Init and the protocol setup start with no open
        ' connection and no pending reopen.
        G_TCPOpenFlag = 0
        Loc_TCPOPEN_REQUESTFlag = 0
        Loc_SystemCnt = 0
        Loc_BeLinksSendCycleCnt = 0

        Init(C_Me)

        DoInitBeLinksProtocol()
        DoInitDemandWatch()
        DoMakeCNTable()

        ' The other timers and any automatic read start only from this timer's first tick, about
        ' one second later, not inside Load.
        tmrOneTime.Interval = 1000
        tmrOneTime.Enabled = True

        Return 0
    End Function

    ''' <summary>
    ''' Records the machine's address for licensing: it reads and saves the address list, encrypts
    ''' the first selected address with KSPDoCryptHex and saves that, then initialises the license
    ''' and checks it.
    ''' </summary>
    Private Sub DoInitLicenseProc()
        Dim Loc_Ret As Integer
        Dim Loc_Ret1 As String
        Dim Loc_Ret2 As String

        Loc_Ret1 = KSPGetMacAddr()

        KSPSaveMacAddress(G_MyPath)

        Loc_Ret2 = KSPDoRetSelectedMACADR(0)

        Loc_Ret1 = KSPDoCryptHex(1, Loc_Ret2)
        KSPSaveCryptHexMacAddress(G_MyPath, Loc_Ret1)

        DoLicenceInit()

        Loc_Ret = DoLicenseCheck(GC_APPLI_LICENSE_04ARD)

    End Sub

    ' ******************************************************************************
    '  機能：　Sheltie接続状態の表示処理
    '  引数：　intSTS  :0=未接続,1=接続
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub DoDispConnectSTS(intSTS As Integer)
        ' Zero shows the not-connected text; every other value shows the connected text.
        If intSTS = 0 Then
            txtCONNECTSTS.Text = "未接続"
        Else
            txtCONNECTSTS.Text = "接続"
        End If
    End Sub

    ' ******************************************************************************
    '  機能：　画面タイトル部の表示
    '  引数：　なし
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub DoDispTitle()
        ' The title is built as C_Me, then a trial marker if the license check returns non-zero,
        ' then the MAC, then the link settings.
        Dim Loc_Title As String
        Dim Loc_MyID As String
        Dim Loc_Ret As Integer

        Loc_MyID = KSPDoRetSelectedMACADR(0)

        Loc_Title = C_Me & Space(3)

        Loc_Ret = DoLicenseCheck(GC_APPLI_LICENSE_04ARD)
        If Loc_Ret <> 0 Then
            Loc_Title = Loc_Title & "【試用版】"
        End If


        ' A licensed MAC, when one is present, is shown in place of the first selected local
        ' address.
        If G_LicensedMAC.Length > 0 Then
            Loc_Title = Loc_Title & "    MAC【" & G_LicensedMAC & "】"
        Else
            Loc_Title = Loc_Title & "    MAC【" & Loc_MyID & "】"
        End If

        ' The TCP mode shows the IP and port number. The serial mode shows the COM port and baud
        ' rate.
        If G_TCP = True Then
            Loc_Title = Loc_Title & Space(3) & "[IP=" & G_SendIP & ",PORT#=" & G_SendPortNo.ToString() & "]"
        Else
            Loc_Title = Loc_Title & Space(3) & "[PORT=" & G_ConnectRS232C_Port & ",BAUDRATE=" & G_RS232CBaudRate.ToString() & "]"
        End If

        Text = Loc_Title

    End Sub

    ' ******************************************************************************
    ' TCPモードーRS232Cモード 選択時処理
    '  引数：　なし
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub DoSelectTCPRS232C()

    End Sub

    ' ******************************************************************************
    '  機能：　画面 終了処理
    '  引数：　なし
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub DoExit()
        Me.Close()
    End Sub

    ' ******************************************************************************
    '  機能：　画面 Loadイベント処理
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub FrmMain_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Order matters here. DoInit schedules the timers, licensing runs before the title is
        ' built in DoInitScreen, and the command line is read before tmrOneTime fires, so its tick
        ' sees the final Loc_AutoMode.
        Dim Loc_WorkString As String
        Dim Loc_Rc As Integer

        'screen center
        KSPCenterForm(Me)

        DoInit()

        'icon
        G_MyIcon = My.Resources.icoEcoSurveiDataRead
        Me.Icon = G_MyIcon

        DoInitLicenseProc()

        '#### 起動時 ログ出力 ####
        KSPLogging(GC_START_MSG)

        Loc_AutoMode = 0
        G_License_UseMsgBox_FLag = GC_LICENSE_USEMSGBOX

        ' Returns the number of arguments, with the first at KSD_Cmd(1). For example, "autoeco 2"
        ' gives auto mode 2 and eco range 2.
        Loc_Rc = KSPGetCommandLine()

        If Loc_Rc > 0 Then
            Loc_WorkString = KSD_Cmd(1).ToUpper
            Select Case Loc_WorkString
                Case "AUTODMD"

                    Loc_AutoMode = 1

                    ' Automatic runs pass the no-message-box flag to the license checks, so a
                    ' failed check does not wait for a user.
                    G_License_UseMsgBox_FLag = GC_LICENSE_NONMSGBOX

                    KSPLogging("1=Auto(デマンドデータ自動取得)")

                Case "AUTOECO"

                    Loc_AutoMode = 2

                    G_License_UseMsgBox_FLag = GC_LICENSE_NONMSGBOX

                    KSPLogging("2=Auto(Ecoデータ自動取得)")

                Case "AUTOALL"

                    Loc_AutoMode = 3

                    G_License_UseMsgBox_FLag = GC_LICENSE_NONMSGBOX

                    KSPLogging("3=デマンド＆エコ-全オート")

                Case Else

                    Loc_AutoMode = 0
                    G_License_UseMsgBox_FLag = GC_LICENSE_USEMSGBOX

                    KSPLogging("その他：0=通常モード(オートモードではない)")

            End Select
        End If

        ' Val turns text that is not numeric into 0. The Catch covers a number too large for
        ' Integer, which also leaves the flag at 0.
        If Loc_Rc > 1 Then
            Try
                Loc_DayRangeFlag = Val(KSD_Cmd(2))
            Catch ex As Exception
                Loc_DayRangeFlag = 0
            End Try
        End If

        ' An automatic run starts minimized.
        If Loc_AutoMode > 0 Then
            Me.WindowState = FormWindowState.Minimized
        End If

        ' Runs after licensing, so the title already reflects the license result and the selected
        ' address.
        DoInitScreen()
        DoDemandEcoViewerInit()

    End Sub

    ' ******************************************************************************
    '  機能：　デマンド取得 ボタンクリックイベント処理
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub btnDemandRead_Click(sender As System.Object, e As System.EventArgs) Handles btnDemandRead.Click

        ' Both read buttons stay disabled while the modal read dialog is open, which keeps the two
        ' reads from overlapping.
        btnDemandRead.Enabled = False
        btnEcoDataRead.Enabled = False

        ' The last-day flag is always cleared for a demand read. The eco click sets it again only
        ' for range 1.
        G_IF_LastDayAutoRecv = 0

        ' The demand auto modes 1 and 3 set silent mode 0 and last-month receive 1. Manual clicks
        ' get 1 and 0.
        Select Case Loc_AutoMode
            Case 1, 3
                G_IF_SILENTMODE = 0
                G_IF_LastMonthAutoRecv = 1
            Case Else
                G_IF_SILENTMODE = 1
                G_IF_LastMonthAutoRecv = 0
        End Select

        ' A non-zero license result ends the click before the dialog opens.
        If DoLicenseDOFUNCCHECK(GC_LICENSE_BUNRUI1, G_License_UseMsgBox_FLag) <> 0 Then
            Exit Sub
        End If

        ' Returns only after the dialog closes, so the buttons are enabled again after the read.
        subDemandRead()

        btnDemandRead.Enabled = True
        btnEcoDataRead.Enabled = True

    End Sub

    ' ******************************************************************************
    '  機能：　エコデータ取得 ボタンクリックイベント処理
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub btnEcoDataRead_Click(sender As System.Object, e As System.EventArgs) Handles btnEcoDataRead.Click

        btnDemandRead.Enabled = False
        btnEcoDataRead.Enabled = False

        ' These values, together with the silent and range flags below, are what the eco read
        ' dialog reads.
        G_IF_ECOREAD_SCREENTYPE = 1 'エコデータ取得
        G_IF_ECOREAD_TYPE = 1 'エコデータ取得

        ' The eco auto modes 2 and 3 set silent mode 0. Manual clicks and demand-only mode set 1.
        Select Case Loc_AutoMode
            Case 2, 3
                G_IF_SILENTMODE = 0
            Case Else
                G_IF_SILENTMODE = 1
        End Select

        ' Each of cases 1 to 3 sets exactly one of the three range flags. Any other value keeps
        ' earlier values. In mode 3 with range 0, for example, the demand click has just set
        ' LastMonthAutoRecv to 1, so the eco read inherits it.
        Select Case Loc_DayRangeFlag
            Case 1
                '前日4--23時
                G_IF_LastDayAutoRecv = 1
                G_IF_LastMonthAutoRecv = 0
                G_IF_LastMonthUntilDayAutoRecv = 0
                KSPLogging("エコデータ取得範囲：前日")
            Case 2
                '前月4日00時～前月29日24時
                G_IF_LastDayAutoRecv = 0
                G_IF_LastMonthAutoRecv = 1
                G_IF_LastMonthUntilDayAutoRecv = 0
                KSPLogging("エコデータ取得範囲：前月")
            Case 3
                '前月4日00時～前日(昨日)
                G_IF_LastDayAutoRecv = 0
                G_IF_LastMonthAutoRecv = 0
                G_IF_LastMonthUntilDayAutoRecv = 1
                KSPLogging("エコデータ取得範囲：前月の初日から前日まで")
            Case Else
                KSPLogging("エコデータ取得範囲：その他")
        End Select

        If DoLicenseDOFUNCCHECK(GC_LICENSE_BUNRUI1, G_License_UseMsgBox_FLag) <> 0 Then
            Exit Sub
        End If

        subEcoRead()

        btnDemandRead.Enabled = True
        btnEcoDataRead.Enabled = True

    End Sub

    ' ******************************************************************************
    '  機能：　SHELTIE接続 ボタンクリックイベント処理
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub BtnRSOpen_Click(sender As System.Object, e As System.EventArgs) Handles BtnRSOpen.Click
        ' The buttons switch before the open is tried, so a failed open still leaves Open disabled
        ' and Close enabled.
        BtnRSOpen.Enabled = False
        BtnRSClose.Enabled = True

        If G_TCP = True Then
            DoTCPOpen()
        Else
            DoRsOpen()
        End If

    End Sub

    ' ******************************************************************************
    '  機能：　SHELTIE切断 ボタンクリックイベント処理
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub BtnRSClose_Click(sender As System.Object, e As System.EventArgs) Handles BtnRSClose.Click
        ' The pending reopen countdown is cleared before the close, so the system event cannot
        ' reopen a link that the user closed.
        BtnRSOpen.Enabled = False
        BtnRSClose.Enabled = False


        '切断の場合は再接続要求をクリア
        '----------------------------------------------------------------------------------
        'add 2014.04.04
        Loc_TCPOPEN_REQUESTFlag = 0
        '----------------------------------------------------------------------------------

        If G_TCP = True Then
            ' After the close, G_BeLinksConnectFlag is zeroed so the status blinks as
            ' disconnected, and only Open is enabled again.
            DoTCPClose()
        Else
            DoRsClose()
        End If

        '----------------------------------------------------------------------------------
        'add 2014.04.04
        G_BeLinksConnectFlag = 0
        '----------------------------------------------------------------------------------

        BtnRSOpen.Enabled = True

    End Sub

    ' ******************************************************************************
    '  機能：　終了 ボタンクリックイベント処理
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub btnEnd_Click(sender As System.Object, e As System.EventArgs) Handles btnEnd.Click

        ' In auto mode, tmrOneTime_Tick clicks this button after the reads to end the program.
        Me.Close()
    End Sub

    ' ******************************************************************************
    '  機能：　初回のみtimer起動処理
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub tmrOneTime_Tick(sender As System.Object, e As System.EventArgs) Handles tmrOneTime.Tick
        ' Disabling the timer first makes this tick run only once.
        tmrOneTime.Enabled = False

        ' The system event runs every 1 s, the blink every 700 ms, and receive, send and TCP
        ' polling every 100 ms.
        tmrSystem.Interval = 1000
        tmrSystem.Enabled = True

        tmrBlink.Interval = 700
        tmrBlink.Enabled = True

        tmrBeLinksRECV.Interval = 100
        tmrBeLinksRECV.Enabled = True

        tmrBeLinksSEND.Interval = 100
        tmrBeLinksSEND.Enabled = True

        tmrTCP.Interval = 100
        tmrTCP.Enabled = True

        ' PerformClick raises Click synchronously, and each read handler waits on a modal dialog,
        ' so the reads run one after another before End is clicked.
        If Loc_AutoMode <> 0 Then

            Select Case Loc_AutoMode
                Case 1 'デマンドAuto
                    If Me.btnDemandRead.Enabled Then
                        Me.btnDemandRead.PerformClick()
                    End If
                Case 2 'Ecoデータ Auto
                    If Me.btnEcoDataRead.Enabled Then
                        Me.btnEcoDataRead.PerformClick()
                    End If
                Case 3 'デマンド＆Ecoデータ Auto
                    If Me.btnDemandRead.Enabled Then
                        Me.btnDemandRead.PerformClick()
                    End If
                    ' A short pause between the demand read and the eco read in mode 3.
                    KSPSleep(2)
                    If Me.btnEcoDataRead.Enabled Then
                        Me.btnEcoDataRead.PerformClick()
                    End If
                Case Else

            End Select
            ' Every automatic mode ends by closing the form, whatever the reads returned.
            Me.btnEnd.PerformClick()
        End If

    End Sub

    ' ******************************************************************************
    ' システムイベントtimer処理 
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　１秒間隔
    '          システムtimer時の処理
    '
    ' ******************************************************************************
    Private Sub tmrSystem_Tick(sender As System.Object, e As System.EventArgs) Handles tmrSystem.Tick
        ' Running tick count. It wraps back to 0 after 999999.
        Loc_SystemCnt += 1
        If Loc_SystemCnt > 999999 Then
            Loc_SystemCnt = 0
        End If

        ' If the previous system event has not been handled yet, no second one is posted.
        If txtEventSystem.Text = C_EVENT Then
            Exit Sub
        End If

        txtEventSystem.Text = C_EVENT

    End Sub

    ' ******************************************************************************
    ' txtEventSystem_TextChanged処理 
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    '
    ' ******************************************************************************
    Private Sub txtEventSystem_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtEventSystem.TextChanged

        ' Clearing the box raises TextChanged again with empty text, and that call returns here.
        If txtEventSystem.Text = "" Then
            Exit Sub
        End If

        ' Text other than the marker is wiped, so only timer-posted events are handled.
        If txtEventSystem.Text <> C_EVENT Then
            txtEventSystem.Text = ""
            Exit Sub
        End If

        ' Refreshes the status bar once a second. It also zeroes G_BeLinksConnectFlag while the
        ' port is closed.
        DoDispConnectStatus()

        '######################################################################
        ' TCPOPEN_REQUESTスタックがある場合は実行し,1スライドダウン
        '######################################################################
        If Loc_TCPOPEN_REQUESTFlag > 0 Then
            ' Reconnect countdown, one step per system event of about 1 s. It is set to
            ' C_TCPOPENREQ_CNT after a TCP read or write error or a failed open, so the reopen
            ' comes about 30 s later. BtnRSClose clears it to cancel a pending reopen.
            Loc_TCPOPEN_REQUESTFlag -= 1
            ' When the countdown reaches zero, DoTCPOpen runs. If that open fails, it sets the
            ' countdown again, so retries repeat about every 30 events until one succeeds.
            If Loc_TCPOPEN_REQUESTFlag < 1 Then
                DoTCPOpen()
            End If
        End If

        ' Emptying the box lets tmrSystem post the next event.
        txtEventSystem.Text = ""

    End Sub

    ' ******************************************************************************
    ' BeLinks受信timer処理 
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '
    ' ******************************************************************************
    Private Sub tmrBeLinksRECV_Tick(sender As System.Object, e As System.EventArgs) Handles tmrBeLinksRECV.Tick
        '===================================================================================
        'ADDSTR 2014/04/04
        '===================================================================================
        'BeLinks受信タイムカウント
        If G_ProtocolResult.DoGetBeLinksTimeOut > 0 Then
            ' Reply timeout in receive ticks. DoSendCommon sets it and every dequeued frame clears
            ' it. If it runs down with no reply, the link is marked as not connected, which the
            ' blink and status display pick up.
            G_ProtocolResult.DoDecrementBeLinksTimeOut()
            If G_ProtocolResult.DoGetBeLinksTimeOut < 1 Then
                '再接続を実行させる
                G_BeLinksConnectFlag = 0
            End If
        End If
        '===================================================================================
        'ADDEND 2014/04/04
        '===================================================================================

        If txtEventBeLinksRCV.Text <> "" Then
            Exit Sub
        End If

        ' Posts a receive event only when the box is empty, so a drain that is still running is
        ' not posted again.
        txtEventBeLinksRCV.Text = C_EVENT

    End Sub


    ' ******************************************************************************
    ' txtEventBeLinksRCV_TextChanged処理 
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    '
    ' ******************************************************************************
    Private Sub txtEventBeLinksRCV_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtEventBeLinksRCV.TextChanged
        ' Drains every frame the receive parser has queued. Each frame clears the reply timeout,
        ' is shown, and is classified by DoAnalyzeCmd, whose result picks the summary that is
        ' displayed.
        Dim strCMD As String
        Dim sMsg1 As String = ""
        Dim Loc_Ret As String = ""
        Dim Loc_DemandALF As Integer = 0
        Dim Loc_LoadSTS As Integer = 0

        If txtEventBeLinksRCV.Text = "" Then
            Exit Sub
        End If

        If txtEventBeLinksRCV.Text <> C_EVENT Then
            txtEventBeLinksRCV.Text = ""
            Exit Sub
        End If

        strCMD = ""
        sMsg1 = ""
        Loc_Ret = ""

        Loc_DemandALF = 0
        Loc_LoadSTS = 0
        ' The loop runs until the queue is empty, so frames that arrived during several ticks are
        ' all handled in one event.
        Do While DoRetQueueCntRecvBeLinks() > 0
            G_ProtocolResult.DoClearBeLinksTimeOut()

            strCMD = DoGetQueueRecvBeLinks()
            ' An empty string from the queue is skipped but still counts as a reply, because the
            ' timeout was already cleared.
            If strCMD.Length < 1 Then
            Else

                DoDispText(strCMD)
                Loc_Ret = DoAnalyzeCmd(strCMD)

                '#### デマンド監視装置情報
                Loc_DemandALF = Val(G_DMWatch.strALF)

                ' D and S results each get their own display summary. E101WS results show only the
                ' raw frame.
                If Loc_Ret = "D" Then
                    sMsg1 = DoGetMsgForDemandDisp()

                    DoDispText2(sMsg1)

                ElseIf Loc_Ret = "S" Then
                    If Loc_DemandALF > 0 Then
                        Loc_LoadSTS = 1
                    End If

                    sMsg1 = DoGetMsgForDemandDisp2()

                    DoDispText2(sMsg1)

                ElseIf Loc_Ret = "E101WS" Then
                    'write part
                End If
            End If
        Loop

        ' Clearing the box lets tmrBeLinksRECV post the next drain.
        txtEventBeLinksRCV.Text = ""

    End Sub

    ' ******************************************************************************
    ' blink処理 
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　0.7sec間隔
    '
    ' ******************************************************************************
    Private Sub tmrBlink_Tick(sender As System.Object, e As System.EventArgs) Handles tmrBlink.Tick
        ' While the link is down, each tick swaps between the OF and ON colour pairs. Any other
        ' colour, such as the normal green, goes to the OF pair first.
        If G_BeLinksConnectFlag = 0 Then
            If txtCONNECTSTS.BackColor = Loc_CONNECTCOL_BACKOF Then
                txtCONNECTSTS.BackColor = Loc_CONNECTCOL_BACKON
                txtCONNECTSTS.ForeColor = Loc_CONNECTCOL_FOREON
            Else
                txtCONNECTSTS.BackColor = Loc_CONNECTCOL_BACKOF
                txtCONNECTSTS.ForeColor = Loc_CONNECTCOL_FOREOF
            End If
        Else
            ' While the link is up, the connected text and steady normal colours are set on every
            ' tick.
            DoDispConnectSTS(G_BeLinksConnectFlag)
            txtCONNECTSTS.BackColor = Loc_CONNECTCOL_BACKNORMAL
            txtCONNECTSTS.ForeColor = Loc_CONNECTCOL_FORENORMAL
        End If

    End Sub

    ' ******************************************************************************
    ' BeLinks送信timer処理 
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub tmrBeLinksSEND_Tick(sender As System.Object, e As System.EventArgs) Handles tmrBeLinksSEND.Tick
        ' Queued requests are posted on the first 100 ms tick after they arrive. The routine poll
        ' gets through only on the 30th tick.
        Loc_BeLinksSendTimerCNT += 1
        If Loc_BeLinksSendTimerCNT >= C_TMRBeLinksSEND_RTNCNT Then
            Loc_BeLinksSendTimerCNT = 0
        Else
            If DoRetQueueCntBeLinksCMDREQ() < 1 Then
                Exit Sub
            End If
        End If

        If txtEventBeLinksSND.Text = C_EVENT Then
            Exit Sub
        End If

        txtEventBeLinksSND.Text = C_EVENT

    End Sub

    ' ******************************************************************************
    ' txtEventBeLinksSND_TextChanged処理 
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    '
    ' ******************************************************************************
    Private Sub txtEventBeLinksSND_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtEventBeLinksSND.TextChanged
        ' Sends at most one command per event: the first queued request if there is one, otherwise
        ' the next step of the polling cycle.
        Dim Loc_Flag As Integer
        Dim Loc_Cmd As String = ""

        If txtEventBeLinksSND.Text = "" Then
            Exit Sub
        End If

        If txtEventBeLinksSND.Text <> C_EVENT Then
            txtEventBeLinksSND.Text = ""
            Exit Sub
        End If

        ' A reply is still awaited, so nothing is sent until a frame arrives or the timeout runs
        ' out.
        If G_ProtocolResult.DoGetBeLinksTimeOut > 0 Then
            txtEventBeLinksSND.Text = ""
            Exit Sub
        End If

        Loc_Cmd = ""

        '###########################################################################################################################
        'Execute Request Command
        '###########################################################################################################################
        '### push bottom request
        If DoRetQueueCntBeLinksCMDREQ() > 0 Then
            Loc_Cmd = DoGetQueueBeLinksCMDREQ()
            If Loc_Cmd.Length > 0 Then
                '###
                'SheltieのPortが開かれていない場合、Portを開く
                '###
                If IsPortOpenCommon() = 0 Then
                    If BtnRSOpen.Enabled = True Then
                        BtnRSOpen.PerformClick()
                    End If
                End If

                ' Commands that contain JGOY are written three times, with a KSPSleep(200) between
                ' writes. Each write goes through DoSendCommon and sets the reply timeout again.
                If Loc_Cmd.IndexOf("JGOY") >= 0 Then
                    DoSendBeOneCommand(Loc_Cmd)
                    KSPSleep(200)
                    DoSendBeOneCommand(Loc_Cmd)
                    KSPSleep(200)
                    DoSendBeOneCommand(Loc_Cmd)

                Else
                    DoSendBeOneCommand(Loc_Cmd) '''JGOY 3に変更
                End If
            End If
            txtEventBeLinksSND.Text = ""
            Exit Sub
        End If

        ' A zero flag turns off only the polling routine. Queued requests above are still sent.
        If G_SendRoutineEnableFlag = 0 Then
            txtEventBeLinksSND.Text = ""
            Exit Sub
        End If

        '###########################################################################################################################
        'SheltieのPortが開かれていない場合、送信しない
        '###########################################################################################################################
        If IsPortOpenCommon() = 0 Then
            txtEventBeLinksSND.Text = ""
            Exit Sub
        End If

        '###########################################################################################################################
        'Execute Send Routine
        '###########################################################################################################################
        If Loc_BeLinksReqPage < 1 Then
            Loc_BeLinksReqPage = 1
        End If
        If Loc_BeLinksReqPage > Loc_BeLinksReqPageMax Then
            Loc_BeLinksReqPage = 1
        End If
        If Loc_BeLinksReqPage > C_REQPAGEMAX Then
            Loc_BeLinksReqPage = 1
        End If


        'タイマー実行毎に上記3つを実行
        Loc_Flag = 0

        ' Each case advances the cycle and builds one command. Only the Case Else branch, which
        ' sends E101RT, moves to the next page.
        Select Case Loc_BeLinksSendCycleCnt
            Case 1  '###
                Loc_BeLinksSendCycleCnt += 1
                Loc_Flag = 1
                Loc_Cmd = DoMakeCMD_GTDM()
            Case 2  '### 指定ﾍﾟｰｼﾞ内容変更：メータ登録番号とﾃﾞﾏﾝﾄﾞ配信区分のセット状況
                Loc_BeLinksSendCycleCnt += 1
                Loc_Flag = 1
                Loc_Cmd = DoMakeCMD_E101RS(Loc_BeLinksReqPage)
            Case 3   '###
                Loc_BeLinksSendCycleCnt += 1
                Loc_Flag = 1
                Loc_Cmd = DoMakeCMD_GTDM()
            Case Else  '### メータ登録番号とデマンド配信区分のセット状況 
                Loc_BeLinksSendCycleCnt = 1
                Loc_Flag = 1
                Loc_Cmd = DoMakeCMD_E101RT(Loc_BeLinksReqPage)
                Loc_BeLinksReqPage += 1
        End Select

        ' Every case sets Loc_Flag to 1, so a built command is always sent.
        If Loc_Flag = 0 Then
        Else
            DoSendBeOneCommand(Loc_Cmd)
        End If
        '==================================================================================================================

        txtEventBeLinksSND.Text = ""

    End Sub

    ' ******************************************************************************
    ' tcp受信timer処理 
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub tmrTCP_Tick(sender As System.Object, e As System.EventArgs) Handles tmrTCP.Tick

        ' A new TCP read is posted only after the previous one has finished and cleared the box.
        If txtEventTCP.Text <> "" Then
            Exit Sub
        End If

        txtEventTCP.Text = C_EVENT

    End Sub


    ' ******************************************************************************
    ' tcp受信処理 
    '  引数：　(i)sender   : イベントソース
    '            e        : EventArgs格納データ
    '  備考：　
    '
    ' ******************************************************************************
    Private Sub txtEventTCP_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtEventTCP.TextChanged
        If txtEventTCP.Text = "" Then
            Exit Sub
        End If

        If txtEventTCP.Text <> C_EVENT Then
            txtEventTCP.Text = ""
            Exit Sub
        End If

        ' Reads whatever the socket holds. DoTCPClose stops tmrTCP, and DoTCPOpen starts it again.
        DoTCP_DataReceive()

        txtEventTCP.Text = ""

    End Sub

    '### Sheltieへのコマンド送信処理
    ' ******************************************************************************
    '  機能：　send処理(Shift JIS)
    '  引数：　strCmd(i) string 送信する文字列
    '  備考：　1byteに取り切れない文字コードの場合、以降の文字は落ちる
    '
    '
    ' ******************************************************************************
    Public Sub DoSendBeOneCommand(strCmd As String)
        ' Wraps the command in the STX and ETX characters. Empty commands are not sent, and any
        ' exception, including a null command, is swallowed here.
        Try

            If strCmd.Length < 1 Then
            Else
                DoSendCommon(G_STX_CHAR & strCmd & G_ETX_CHAR)
            End If

        Catch ex As Exception

        End Try

    End Sub

    '### Sheltieへのコマンド送信処理
    ' ******************************************************************************
    '  機能：　send処理(Shift JIS)
    '  引数：　strCmd(i) string 送信する文字列
    '  備考：　
    '
    '
    ' ******************************************************************************
    Public Sub DoSendBeOneCommandFF(strCmd As String)
        ' Same as DoSendBeOneCommand, except that Chr(255) is written before the STX character.
        Try

            If strCmd.Length < 1 Then
            Else
                DoSendCommon(Chr(255) & G_STX_CHAR & strCmd & G_ETX_CHAR)
            End If

        Catch ex As Exception

        End Try

    End Sub

    ' ******************************************************************************
    '  機能：　send処理(Shift JIS)
    '  引数：　buff(i) string 送信する文字列
    '  備考：　
    '
    '
    ' ******************************************************************************
    Private Sub DoSendCommon(buff As String)

        ' The list shows the outgoing frame with control characters written as hex, as built by
        ' DoRetDispWords.
        DoDispText("Send:" & DoRetDispWords(buff))

        '###########################################################################################################################
        '### 送信の前に受信クリア
        '### write common 
        '###########################################################################################################################

        DoClearBeforeReceive()
        ' Setting the timeout holds back further sends in txtEventBeLinksSND_TextChanged until a
        ' frame is dequeued or the count reaches 0.
        G_ProtocolResult.DoSetBeLinksTimeOut()
        G_ProtocolResult.DoSetLastSentCMD(buff)

        If G_TCP = True Then
            DoSendTCP(buff)
        Else
            DoSendRS232C(buff)
        End If
    End Sub

    ' ******************************************************************************
    '  機能：　Port開閉状態を返す
    '  引数：　なし
    '  戻値：　0 = Port closed , 1=Port opend
    '  備考：　
    '
    '
    ' ******************************************************************************
    Private Function IsPortOpenCommon() As Integer
        ' TCP state comes from G_TCPOpenFlag, which DoTCPOpen and DoTCPClose keep, not from the
        ' socket. Serial state comes from SerialPort1.IsOpen.
        IsPortOpenCommon = 0

        If G_TCP = True Then
            If G_TCPOpenFlag = 0 Then
                Exit Function
            End If
        Else
            If SerialPort1.IsOpen = False Then
                Exit Function
            End If
        End If

        Return 1
    End Function

    Private Sub SerialPort1_DataReceived(sender As Object, e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        ' Reads the byte count reported when the event is raised. When that count is 0, the array
        ' is empty and nothing is parsed.
        Dim bufLen As Integer = SerialPort1.BytesToRead
        Dim buf(bufLen - 1) As Byte
        SerialPort1.Read(buf, 0, bufLen)

        For i As Integer = 0 To buf.Length - 1
            ' The same byte-by-byte parser as the TCP path, so both links fill the same receive
            ' queue.
            DoAnalyzeRcv1Proc(buf(i))
        Next
    End Sub

    '### RS232Cオープン処理
    Private Function DoRsOpen() As Integer

        ' Open errors are logged and shown here, not passed to the caller.
        Try

            SerialPort1.PortName = G_ConnectRS232C_Port
            SerialPort1.BaudRate = G_RS232CBaudRate
            SerialPort1.DataBits = G_RS232CDataBits
            SerialPort1.Parity = G_RS232CParity
            SerialPort1.StopBits = G_RS232CStopBits

            'open
            If SerialPort1.IsOpen = True Then
                DoDispText("接続済です")
                Return -1
            Else
                Dim Loc_MSG1 As String

                Loc_MSG1 = "COMポートオープン"
                KSPLogging(Loc_MSG1)
                DoDispText(Loc_MSG1)
                SerialPort1.Open()

                '開始時移行中に
                G_ProtocolResult.DoClearAnalyzePhaseNo()
            End If

        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoRsOpen:" & ex.Message)
            DoDispText("DoRSOpenErr:" & ex.Message)
        End Try

        Return 0
    End Function

    '### RS232Cクローズ処理
    Private Function DoRsClose() As Integer
        ' Closes only an open port and always returns 0.
        If SerialPort1.IsOpen = False Then
        Else
            Dim Loc_MSG1 As String

            Loc_MSG1 = "COMポートクローズ"
            KSPLogging(Loc_MSG1)

            DoDispText(Loc_MSG1)
            SerialPort1.Close()
        End If

        Return 0
    End Function

    '### RS232C送信処理(Shift JIS)
    Private Sub DoSendRS232C(buff As String)

        '### 必要に応じオープン
        If SerialPort1.IsOpen Then
        Else
            ' Opens the port on demand, so a send can happen without pressing the Open button.
            DoRsOpen()
        End If

        '####################################
        '送信前にバッファを空にする
        '####################################
        Loc_Rcv = ""

        Try

            ' G_encSjis turns the frame into bytes. The resulting byte count, not the string
            ' length, is what gets written.
            Dim bytSend() As Byte = G_encSjis.GetBytes(buff)  ' Shift-JIS 

            SerialPort1.Write(bytSend, 0, bytSend.Length)
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoSendRS232C:" & ex.Message)

            DoDispText("DoSendRS232C:" & ex.Message)

        End Try


    End Sub

    '### TCPオープン処理
    Private Sub DoTCPOpen()
        ' Each open creates a new TcpClient, so an earlier closed client is never used again.
        DoDispText("TCP Open")

        '### TCPopen
        Try
            objTcpClient = New System.Net.Sockets.TcpClient
            ' Connect is synchronous and blocks the UI thread until it connects or fails. On
            ' failure the client is closed, G_TCPOpenFlag stays 0 and another open is scheduled
            ' C_TCPOPENREQ_CNT system events later; a queued command's DoSendTCP may try sooner.
            objTcpClient.Connect(G_SendIP, G_SendPortNo)

            ' The stream is taken only after Connect succeeds, and both the read and write paths
            ' use it.
            objNetStream = objTcpClient.GetStream

            ' The flag is set after the stream exists, so IsPortOpenCommon reports open only once
            ' the stream is ready to use.
            G_TCPOpenFlag = 1
            G_RxData = ""

            '開始時移行中に
            G_ProtocolResult.DoClearAnalyzePhaseNo()

            DoDispText("TCP Opened.")

            ' tmrTCP is turned back on here because DoTCPClose turns it off.
            tmrTCP.Enabled = True
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoTCPOpen:" & ex.Message)
            ' A failed connect is logged only, not shown in the list. The countdown then schedules
            ' the next attempt.
            objTcpClient.Close()
            Loc_TCPOPEN_REQUESTFlag = C_TCPOPENREQ_CNT
        End Try

    End Sub

    '### TCPクローズ処理
    Private Sub DoTCPClose()
        ' tmrTCP is stopped first, so no read event runs while the client is closing.
        tmrTCP.Enabled = False
        Try
            If G_TCPOpenFlag = 0 Then
            Else
                'TCP close
                objTcpClient.Close()
                objNetStream = Nothing
            End If
        Catch ex As Exception
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoTCPClose:" & ex.Message)
        End Try

        ' Both flags are zeroed even if Close threw, so the rest of the form treats the link as
        ' down.
        G_BeLinksConnectFlag = 0
        G_TCPOpenFlag = 0

    End Sub

    '### TCP受信処理
    Private Sub DoTCP_DataReceive()
        ' Reads up to 256 bytes at a time while data is available and passes each byte to
        ' DoAnalyzeRcv1Proc.
        Dim bytResult(255) As Byte
        Dim RecBytes As Integer

        Dim matchFLG As Boolean = False

        If G_TCPOpenFlag = 0 Then
            Exit Sub
        End If

        Try
            ' 受信
            '----------------------------------------------------------------
            matchFLG = False
            Do While True
                ' With ReadTimeout left at its default, which is not 0, the loop ends as soon as
                ' no data is left. Only a zero timeout would keep it waiting until at least one
                ' read has happened.
                If objNetStream.DataAvailable Then  ''Trueになる

                    matchFLG = True
                    '----------------------------------------------------------
                    RecBytes = objNetStream.Read(bytResult, 0, bytResult.Length)   ''第2項 = start
                    '----------------------------------------------------------
                    For i As Integer = 0 To RecBytes - 1
                        DoAnalyzeRcv1Proc(bytResult(i))
                    Next
                    '----------------------------------------------------------
                Else '### no data
                    If objNetStream.ReadTimeout <> 0 Then
                        Exit Sub
                    Else
                        If matchFLG = True Then
                            Exit Sub
                        End If
                    End If

                End If
                '----------------------------------------------------------------
                My.Application.DoEvents()
                '----------------------------------------------------------------

            Loop

        Catch ex As Exception
            'System.IO.IOException: 待機中にエラーが発生しました。これにより、ACK を受信できません。
            '失敗 ***1***

            DoDispText(ex.Message)

            ' A read error closes the link and starts the reopen countdown. The next open is tried
            ' about 30 system events later.
            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoTCP_DataReceive:" & ex.Message)

            '############### add 2014.04.21 STR

            DoTCPClose()
            Loc_TCPOPEN_REQUESTFlag = C_TCPOPENREQ_CNT

            '############## add 2014.04.21 END

        End Try
    End Sub

    ' ******************************************************************************
    '  機能：　send処理(Shift JIS)
    '  引数：　buff(i) string 送信する文字列
    '  戻値：　0 = 正常 , -1 = 送信エラー
    '
    '
    ' ******************************************************************************
    Private Function DoSendTCP(buff As String) As Integer
        ' Opens on demand. If that open fails, the stream is normally Nothing, so Write fails and
        ' the catch below schedules the reopen.
        If G_TCPOpenFlag = 0 Then
            DoTCPOpen()
            My.Application.DoEvents()
        End If

        Dim bytSend() As Byte

        DoSendTCP = 0

        Try
            ' Uses Encoding.Default, not G_encSjis as the serial path does.
            bytSend = System.Text.Encoding.Default.GetBytes(buff)
            objNetStream.Write(bytSend, 0, bytSend.Length)
        Catch ex As Exception

            DoDispText(ex.Message)

            KSPWrite_Logging(G_MyLOGLevelNow, 2, "ERR:frmMain.DoSendTCP:" & ex.Message)

            '失敗 ***2***
            '#####################################################################################################################
            '### 再接続
            '#####################################################################################################################
            '############### add 2014.04.21 STR

            DoTCPClose()
            Loc_TCPOPEN_REQUESTFlag = C_TCPOPENREQ_CNT
            ' Returns -1 on a failed write and 0 otherwise. DoSendCommon does not read the result.
            DoSendTCP = -1
            '############## add 2014.04.21 END

        End Try

        Return DoSendTCP

    End Function

    Private Sub DoDispConnectStatus()
        ' A closed port forces G_BeLinksConnectFlag to 0. With the port open, the status stays
        ' Connecting until that flag becomes non-zero.
        If IsPortOpenCommon() = 0 Then
            ToolStripStatusRight.Text = "NotConnect"
            G_BeLinksConnectFlag = 0
            DoDispConnectSTS(G_BeLinksConnectFlag)
        Else
            If G_BeLinksConnectFlag = 0 Then
                ToolStripStatusRight.Text = "Connecting"
            Else
                ToolStripStatusRight.Text = "Connected"
            End If
        End If
    End Sub

    '#######################################################################################################
    ' 文字列を16進で返す
    '                strW :  [in]  対象文字列
    '               戻り値:  [OUT]  RET CODE
    '#######################################################################################################
    Private Function DoRetDispWords(strW As String) As String
        ' Writes characters below 0x20 or above 0x7A as their hex code in angle brackets, without
        ' zero padding. For example, Chr(13) becomes "<D>" and "{" becomes "<7B>".
        Dim strInput As String = ""
        Dim i As Integer
        Dim charCodeHex As Integer

        For i = 1 To strW.Length
            charCodeHex = Asc(Mid(strW, i, 1))
            If charCodeHex < &H20 Or charCodeHex > &H7A Then
                '< 0x20(LF,CR)> はHEX表示にする
                strInput = strInput & "<" & Hex(charCodeHex) & ">"
            Else
                'それ以外の英数字は文字で設定 'Shift JISで送信
                strInput = strInput & Mid(strW, i, 1)
            End If
        Next

        DoRetDispWords = strInput
    End Function

    '### 送受信表示
    Public Sub DoDispSendRecvText(sMsg1 As String)
        ' Escapes only codes below 0x20. For example, "OK" & vbCr shows as "OK<D>".
        Dim i As Integer
        Dim bAsc As Byte
        Dim strInput As String = ""

        For i = 1 To sMsg1.Length
            bAsc = Asc(Mid(sMsg1, i, 1))
            If bAsc < &H20 Then
                'CRLFコードの時は16進で表示
                strInput = strInput & "<" & Hex(bAsc) & ">"
            Else
                'それ以外の英数字は文字で設定
                strInput = strInput & Mid(sMsg1, i, 1)
            End If
        Next

        DoDispText(strInput)
    End Sub

    Public Sub DoDispText(sMsg As String)

        ' When G_CommScreenView is 0, nothing is logged to the list.
        If G_CommScreenView = 0 Then
            Exit Sub
        End If

        ' Removing the oldest line before adding keeps the list at no more than DispLogMax lines.
        ' TopIndex then scrolls to the newest line.
        If ListBox1.Items.Count >= DispLogMax Then
            ListBox1.Items.RemoveAt(0)
        End If
        ListBox1.Items.Add(sMsg)
        ListBox1.TopIndex = ListBox1.Items.Count - 1

    End Sub

    Public Sub DoDispText2(sMsg As String)
        ' Same view check as DoDispText, which checks it again.
        If G_CommScreenView = 0 Then
            Exit Sub
        End If

        DoDispText(sMsg)

    End Sub

    Private Sub subDemandRead()

        ' Blocks until the modal demand dialog closes, then disposes it. The G_IF_ flags were set
        ' by the click handler before this call.
        Dim F As FrmDemandRead
        F = New FrmDemandRead()

        '============
        '     RUN
        '============
        F.ShowDialog()

        F.Dispose()

    End Sub

    Private Sub subEcoRead()

        ' Same pattern for the eco dialog, which reads the screen-type, silent and range flags set
        ' in btnEcoDataRead_Click.
        Dim F As FrmEcoRead
        F = New FrmEcoRead()

        '============
        '     RUN
        '============
        F.ShowDialog()

        F.Dispose()

    End Sub

End Class
