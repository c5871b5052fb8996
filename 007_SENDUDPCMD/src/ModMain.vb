''' <summary>
''' Command-line tool that, unless KSPCheckDuplicateRun reports another instance, sends two numbered
''' UDP commands: first lamp number 0, then the device number given as the first argument. The
''' second argument chooses the target: an address, ALL for broadcast, or localhost when absent.
''' Each command gets a fresh sequence number and is sent KSDC_UDP_SNDCNT times before the clients
''' are closed.
''' </summary>
Module ModMain
    Public Const GC_MaxCmdCnt As Integer = 10
    Public G_CmdCnt As Integer
    Public G_Cmd(GC_MaxCmdCnt) As String


    Sub Main()
        Dim rtnCode As Integer
        rtnCode = KSPCheckDuplicateRun()
        If rtnCode < 0 Then
            End
        End If

        Dim cmdDevNo As Integer
        ' Device 1 is used when no argument is given.
        cmdDevNo = 1

        Dim cmdLampNo As Integer
        cmdLampNo = 0

        Dim cmdCnt As Integer
        Dim cmdSendIP As String
        cmdSendIP = ""

        cmdCnt = DoGetCommandLine()
        Try
            If (cmdCnt >= 1) Then
                ' cmdCnt excludes the program path, so 1 means one user argument, and "5" gives
                ' device 5.
                cmdDevNo = Convert.ToInt32(Val(G_Cmd(1)))
                If (cmdCnt > 1) Then
                    cmdSendIP = G_Cmd(2)
                End If
            End If


            Dim cmdSeqNo As Integer
            Dim cmdBuf As String

            '全部消燈 BEGIN
            cmdSeqNo = KSPMakeUDPSeqNo()
            ' With sequence 1 this gives "0001#####0000#####$$", which has 20 characters, the
            ' KSPC_UDP_MSGLEN2 form.
            cmdBuf = cmdSeqNo.ToString("0000") & _
                "#####" & cmdLampNo.ToString("0000") & "#####$$"
            For ii As Integer = 1 To KSDC_UDP_SNDCNT Step 1
                DoSendUDPCmd(cmdBuf, cmdSendIP)
            Next
            '全部消燈 END

            'デバイスへの送信 BEGIN
            cmdSeqNo = KSPMakeUDPSeqNo()
            cmdBuf = cmdSeqNo.ToString("0000") & _
                "#####" & cmdDevNo.ToString("0000") & "#####$$"
            For ii As Integer = 1 To KSDC_UDP_SNDCNT Step 1
                DoSendUDPCmd(cmdBuf, cmdSendIP)
            Next
            'デバイスへの送信 END

            KSPUDP_Close()
        Catch ex As Exception
            ' A failed send or a device number past Integer's range ends with the error and exit
            ' code 1.
            Console.Error.WriteLine(ex.Message)
            KSPUDP_Close()
            Environment.Exit(1)
        End Try
        End
    End Sub

    Private Sub DoSendUDPCmd(ByVal sCMD As String, ByVal sSendIP As String)
        ' ALL is matched in any case, and an empty target means there was no second argument.
        If (sSendIP <> "") Then
            If sSendIP.ToUpper() = "ALL" Then
                KSPUDP_SendBroadcast(sCMD)
            Else
                KSPUDP_Send(sCMD, sSendIP)
            End If
        Else
            KSPUDP_Send(sCMD, "localhost")
        End If
    End Sub


    Private Function DoGetCommandLine() As Integer
        Dim sGetCmd As String
        Dim iCnt As Integer
        iCnt = -1
        Dim sArgs() As String
        sArgs = System.Environment.GetCommandLineArgs()
        For Each sGetCmd In sArgs
            iCnt = iCnt + 1
            ' Only indexes 0 to 10 are stored, but every argument is counted.
            If iCnt >= 0 And iCnt <= GC_MaxCmdCnt Then
                G_Cmd(iCnt) = sGetCmd
            End If
        Next
        G_CmdCnt = iCnt
        DoGetCommandLine = iCnt
    End Function

    Public Sub DoJobMenu_ByRemoteUDP(ByVal rcvMsg As String)

    End Sub

    Public Sub DoJobMenu_ByRemoteUDP2(ByVal rcvMsg As String)

    End Sub

End Module
